Partial Class Inspectie
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim ComponentResourceManager As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Inspectie))
        '
        'treeProject
        '
        Me.treeProject.Size = New System.Drawing.Size(452, 828)
        Me.treeProject.TabIndex = 0
        '
        'btnBeantwoordAlleVragenMetDefaultAntwoord
        '
        Me.btnBeantwoordAlleVragenMetDefaultAntwoord.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBeantwoordAlleVragenMetDefaultAntwoord.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBeantwoordAlleVragenMetDefaultAntwoord.Location = New System.Drawing.Point(997, 767)
        Me.btnBeantwoordAlleVragenMetDefaultAntwoord.Name = "btnBeantwoordAlleVragenMetDefaultAntwoord"
        Me.btnBeantwoordAlleVragenMetDefaultAntwoord.Size = New System.Drawing.Size(243, 54)
        Me.btnBeantwoordAlleVragenMetDefaultAntwoord.TabIndex = 110
        Me.btnBeantwoordAlleVragenMetDefaultAntwoord.Text = "Beantwoord alle vragen met default antwoord"
        Me.btnBeantwoordAlleVragenMetDefaultAntwoord.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1468, 828)
        Me.TabControl1.TabIndex = 103
        Me.TabControl1.Visible = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TabComplex)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1460, 802)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Complex"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabComplex
        '
        Me.TabComplex.Controls.Add(Me.tabpageComplex)
        Me.TabComplex.Controls.Add(Me.tabpageComplexInventory)
        Me.TabComplex.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabComplex.ItemSize = New System.Drawing.Size(98, 30)
        Me.TabComplex.Location = New System.Drawing.Point(3, 3)
        Me.TabComplex.Name = "TabComplex"
        Me.TabComplex.SelectedIndex = 0
        Me.TabComplex.Size = New System.Drawing.Size(790, 400)
        Me.TabComplex.TabIndex = 102
        Me.TabComplex.Visible = False
        '
        'tabpageComplex
        '
        Me.tabpageComplex.AutoScroll = True
        Me.tabpageComplex.AutoScrollMargin = New System.Drawing.Size(0, 10)
        Me.tabpageComplex.Controls.Add(Me.lblComplexCode1)
        Me.tabpageComplex.Controls.Add(Me.txtComplexCode1)
        Me.tabpageComplex.Controls.Add(Me.lblComplexPlace)
        Me.tabpageComplex.Controls.Add(Me.txtComplexPlace)
        Me.tabpageComplex.Controls.Add(Me.lblComplexZip)
        Me.tabpageComplex.Controls.Add(Me.txtComplexZip)
        Me.tabpageComplex.Controls.Add(Me.btnComplexAddressesEdit)
        Me.tabpageComplex.Controls.Add(Me.btnStandaardTekstenComplexDescription)
        Me.tabpageComplex.Controls.Add(Me.lblComplexName)
        Me.tabpageComplex.Controls.Add(Me.txtComplexDescription)
        Me.tabpageComplex.Controls.Add(Me.lblComplexAddresses)
        Me.tabpageComplex.Controls.Add(Me.lblComplexDescription)
        Me.tabpageComplex.Controls.Add(Me.lstComplexAddresses)
        Me.tabpageComplex.Controls.Add(Me.lblComplexAddressDescription)
        Me.tabpageComplex.Controls.Add(Me.lstComplexAddressesShadow)
        Me.tabpageComplex.Controls.Add(Me.txtComplexAddressDescription)
        Me.tabpageComplex.Controls.Add(Me.txtComplexName)
        Me.tabpageComplex.Location = New System.Drawing.Point(4, 34)
        Me.tabpageComplex.Name = "tabpageComplex"
        Me.tabpageComplex.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageComplex.Size = New System.Drawing.Size(782, 362)
        Me.tabpageComplex.TabIndex = 1
        Me.tabpageComplex.Text = "tabpageComplex"
        Me.tabpageComplex.UseVisualStyleBackColor = True
        '
        'lblComplexCode1
        '
        Me.lblComplexCode1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComplexCode1.Location = New System.Drawing.Point(7, 45)
        Me.lblComplexCode1.Name = "lblComplexCode1"
        Me.lblComplexCode1.Size = New System.Drawing.Size(215, 29)
        Me.lblComplexCode1.TabIndex = 103
        Me.lblComplexCode1.Text = "Code:"
        '
        'txtComplexCode1
        '
        Me.txtComplexCode1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComplexCode1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComplexCode1.Location = New System.Drawing.Point(228, 43)
        Me.txtComplexCode1.MaxLength = 80
        Me.txtComplexCode1.Name = "txtComplexCode1"
        Me.txtComplexCode1.Size = New System.Drawing.Size(489, 27)
        Me.txtComplexCode1.TabIndex = 103
        '
        'lblComplexPlace
        '
        Me.lblComplexPlace.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComplexPlace.Location = New System.Drawing.Point(7, 150)
        Me.lblComplexPlace.Name = "lblComplexPlace"
        Me.lblComplexPlace.Size = New System.Drawing.Size(215, 29)
        Me.lblComplexPlace.TabIndex = 108
        Me.lblComplexPlace.Text = "Plaats-omschrijving:"
        '
        'txtComplexPlace
        '
        Me.txtComplexPlace.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComplexPlace.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComplexPlace.Location = New System.Drawing.Point(228, 148)
        Me.txtComplexPlace.MaxLength = 80
        Me.txtComplexPlace.Name = "txtComplexPlace"
        Me.txtComplexPlace.Size = New System.Drawing.Size(489, 27)
        Me.txtComplexPlace.TabIndex = 109
        '
        'lblComplexZip
        '
        Me.lblComplexZip.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComplexZip.Location = New System.Drawing.Point(7, 115)
        Me.lblComplexZip.Name = "lblComplexZip"
        Me.lblComplexZip.Size = New System.Drawing.Size(215, 29)
        Me.lblComplexZip.TabIndex = 106
        Me.lblComplexZip.Text = "Postcode-omschrijving:"
        '
        'txtComplexZip
        '
        Me.txtComplexZip.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComplexZip.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComplexZip.Location = New System.Drawing.Point(228, 113)
        Me.txtComplexZip.MaxLength = 80
        Me.txtComplexZip.Name = "txtComplexZip"
        Me.txtComplexZip.Size = New System.Drawing.Size(489, 27)
        Me.txtComplexZip.TabIndex = 107
        '
        'btnComplexAddressesEdit
        '
        Me.btnComplexAddressesEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnComplexAddressesEdit.BackgroundImage = CType(ComponentResourceManager.GetObject("btnComplexAddressesEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnComplexAddressesEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnComplexAddressesEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComplexAddressesEdit.Location = New System.Drawing.Point(657, 277)
        Me.btnComplexAddressesEdit.Name = "btnComplexAddressesEdit"
        Me.btnComplexAddressesEdit.Size = New System.Drawing.Size(60, 60)
        Me.btnComplexAddressesEdit.TabIndex = 115
        Me.btnComplexAddressesEdit.UseVisualStyleBackColor = True
        '
        'btnStandaardTekstenComplexDescription
        '
        Me.btnStandaardTekstenComplexDescription.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardTekstenComplexDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardTekstenComplexDescription.Location = New System.Drawing.Point(670, 184)
        Me.btnStandaardTekstenComplexDescription.Name = "btnStandaardTekstenComplexDescription"
        Me.btnStandaardTekstenComplexDescription.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardTekstenComplexDescription.TabIndex = 112
        Me.btnStandaardTekstenComplexDescription.Text = ">"
        Me.btnStandaardTekstenComplexDescription.UseVisualStyleBackColor = True
        '
        'lblComplexName
        '
        Me.lblComplexName.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComplexName.Location = New System.Drawing.Point(7, 10)
        Me.lblComplexName.Name = "lblComplexName"
        Me.lblComplexName.Size = New System.Drawing.Size(215, 29)
        Me.lblComplexName.TabIndex = 102
        Me.lblComplexName.Text = "Naam:"
        '
        'txtComplexDescription
        '
        Me.txtComplexDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComplexDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComplexDescription.Location = New System.Drawing.Point(228, 183)
        Me.txtComplexDescription.Multiline = True
        Me.txtComplexDescription.Name = "txtComplexDescription"
        Me.txtComplexDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComplexDescription.Size = New System.Drawing.Size(434, 50)
        Me.txtComplexDescription.TabIndex = 111
        '
        'lblComplexAddresses
        '
        Me.lblComplexAddresses.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComplexAddresses.Location = New System.Drawing.Point(7, 250)
        Me.lblComplexAddresses.Name = "lblComplexAddresses"
        Me.lblComplexAddresses.Size = New System.Drawing.Size(459, 25)
        Me.lblComplexAddresses.TabIndex = 113
        Me.lblComplexAddresses.Text = "Notities en afspraken:"
        '
        'lblComplexDescription
        '
        Me.lblComplexDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComplexDescription.Location = New System.Drawing.Point(7, 185)
        Me.lblComplexDescription.Name = "lblComplexDescription"
        Me.lblComplexDescription.Size = New System.Drawing.Size(215, 44)
        Me.lblComplexDescription.TabIndex = 110
        Me.lblComplexDescription.Text = "Omschrijving:"
        '
        'lstComplexAddresses
        '
        Me.lstComplexAddresses.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstComplexAddresses.FormattingEnabled = True
        Me.lstComplexAddresses.ItemHeight = 20
        Me.lstComplexAddresses.Location = New System.Drawing.Point(33, 277)
        Me.lstComplexAddresses.Name = "lstComplexAddresses"
        Me.lstComplexAddresses.Size = New System.Drawing.Size(618, 144)
        Me.lstComplexAddresses.TabIndex = 114
        '
        'lblComplexAddressDescription
        '
        Me.lblComplexAddressDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComplexAddressDescription.Location = New System.Drawing.Point(7, 80)
        Me.lblComplexAddressDescription.Name = "lblComplexAddressDescription"
        Me.lblComplexAddressDescription.Size = New System.Drawing.Size(215, 29)
        Me.lblComplexAddressDescription.TabIndex = 104
        Me.lblComplexAddressDescription.Text = "Adres-omschrijving:"
        '
        'lstComplexAddressesShadow
        '
        Me.lstComplexAddressesShadow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstComplexAddressesShadow.FormattingEnabled = True
        Me.lstComplexAddressesShadow.ItemHeight = 20
        Me.lstComplexAddressesShadow.Location = New System.Drawing.Point(281, 309)
        Me.lstComplexAddressesShadow.Name = "lstComplexAddressesShadow"
        Me.lstComplexAddressesShadow.Size = New System.Drawing.Size(476, 24)
        Me.lstComplexAddressesShadow.TabIndex = 101
        Me.lstComplexAddressesShadow.Visible = False
        '
        'txtComplexAddressDescription
        '
        Me.txtComplexAddressDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComplexAddressDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComplexAddressDescription.Location = New System.Drawing.Point(228, 78)
        Me.txtComplexAddressDescription.MaxLength = 80
        Me.txtComplexAddressDescription.Name = "txtComplexAddressDescription"
        Me.txtComplexAddressDescription.Size = New System.Drawing.Size(489, 27)
        Me.txtComplexAddressDescription.TabIndex = 105
        '
        'txtComplexName
        '
        Me.txtComplexName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComplexName.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComplexName.Location = New System.Drawing.Point(228, 8)
        Me.txtComplexName.MaxLength = 80
        Me.txtComplexName.Name = "txtComplexName"
        Me.txtComplexName.Size = New System.Drawing.Size(489, 27)
        Me.txtComplexName.TabIndex = 102
        '
        'tabpageComplexInventory
        '
        Me.tabpageComplexInventory.AutoScroll = True
        Me.tabpageComplexInventory.AutoScrollMargin = New System.Drawing.Size(0, 20)
        Me.tabpageComplexInventory.Controls.Add(Me.dgvComplexInventory)
        Me.tabpageComplexInventory.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabpageComplexInventory.Location = New System.Drawing.Point(4, 34)
        Me.tabpageComplexInventory.Name = "tabpageComplexInventory"
        Me.tabpageComplexInventory.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageComplexInventory.Size = New System.Drawing.Size(782, 362)
        Me.tabpageComplexInventory.TabIndex = 0
        Me.tabpageComplexInventory.Text = "Complex"
        Me.tabpageComplexInventory.UseVisualStyleBackColor = True
        '
        'dgvComplexInventory
        '
        Me.dgvComplexInventory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvComplexInventory.BackgroundColor = System.Drawing.Color.Maroon
        Me.dgvComplexInventory.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvComplexInventory.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.dgvComplexInventory.ColumnHeadersHeight = 32
        Me.dgvComplexInventory.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Question, Me.Answer})
        Me.dgvComplexInventory.Location = New System.Drawing.Point(19, 9)
        Me.dgvComplexInventory.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvComplexInventory.MultiSelect = False
        Me.dgvComplexInventory.Name = "dgvComplexInventory"
        Me.dgvComplexInventory.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.dgvComplexInventory.RowTemplate.Height = 30
        Me.dgvComplexInventory.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvComplexInventory.ShowEditingIcon = False
        Me.dgvComplexInventory.Size = New System.Drawing.Size(708, 327)
        Me.dgvComplexInventory.TabIndex = 105
        Me.dgvComplexInventory.TabStop = False
        '
        'Question
        '
        Me.Question.HeaderText = "Adres/Deel"
        Me.Question.Name = "Question"
        Me.Question.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Question.Text = "Hallo"
        Me.Question.Width = 114
        '
        'Answer
        '
        Me.Answer.HeaderText = "Perceel1"
        Me.Answer.Name = "Answer"
        Me.Answer.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Answer.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Answer.Width = 99
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.tabProjectgegevens)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1460, 802)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Projectgegevens"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'tabProjectgegevens
        '
        Me.tabProjectgegevens.Controls.Add(Me.tabpageProjectidentificatie)
        Me.tabProjectgegevens.Controls.Add(Me.tabpageEindcontrole)
        Me.tabProjectgegevens.Controls.Add(Me.tabpageLAVSKoppeling)
        Me.tabProjectgegevens.Controls.Add(Me.tabpageNotitiesAfspraken)
        Me.tabProjectgegevens.Controls.Add(Me.tabpageNAWGegevens)
        Me.tabProjectgegevens.Controls.Add(Me.tabpageTekeningenProject)
        Me.tabProjectgegevens.Controls.Add(Me.tabpageLocatiegegevens)
        Me.tabProjectgegevens.Controls.Add(Me.TabPagePlanning)
        Me.tabProjectgegevens.Controls.Add(Me.tabpageExportMilestones)
        Me.tabProjectgegevens.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabProjectgegevens.ItemSize = New System.Drawing.Size(98, 30)
        Me.tabProjectgegevens.Location = New System.Drawing.Point(3, 0)
        Me.tabProjectgegevens.Name = "tabProjectgegevens"
        Me.tabProjectgegevens.SelectedIndex = 0
        Me.tabProjectgegevens.Size = New System.Drawing.Size(900, 461)
        Me.tabProjectgegevens.TabIndex = 5
        '
        'tabpageProjectidentificatie
        '
        Me.tabpageProjectidentificatie.AllowDrop = True
        Me.tabpageProjectidentificatie.AutoScroll = True
        Me.tabpageProjectidentificatie.Controls.Add(Me.txtOGEnummer)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblOGEnummer)
        Me.tabpageProjectidentificatie.Controls.Add(Me.txtopdrnrOpdrachtgever)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblopdrnrOpdrachtgever)
        Me.tabpageProjectidentificatie.Controls.Add(Me.txtOmvangNamelijk)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblOmvangNamelijk)
        Me.tabpageProjectidentificatie.Controls.Add(Me.btnStandaardTekstenOmvangToelichting)
        Me.tabpageProjectidentificatie.Controls.Add(Me.txtOmvangToelichting)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblOmvangToelichting)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblOmvang)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lstOmvang)
        Me.tabpageProjectidentificatie.Controls.Add(Me.btnGUIDRefresh)
        Me.tabpageProjectidentificatie.Controls.Add(Me.btnGUIDPrintQRSticker)
        Me.tabpageProjectidentificatie.Controls.Add(Me.btnGUIDCreateQRSticker)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblGUID)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblGUIDLabel)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblOrdernummer)
        Me.tabpageProjectidentificatie.Controls.Add(Me.txtOrdernummer)
        Me.tabpageProjectidentificatie.Controls.Add(Me.cmbOnderzoekOpzet)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblInspectieTypeInventarisaties)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblUitgevoerdeInventarisaties)
        Me.tabpageProjectidentificatie.Controls.Add(Me.cmbTechVerantwoordelijke)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblTechVerantwoordelijke)
        Me.tabpageProjectidentificatie.Controls.Add(Me.btnStandaardTekstenDoelRapportToelichting)
        Me.tabpageProjectidentificatie.Controls.Add(Me.txtDoelRapportToelichting)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblDoelRapportToelichting)
        Me.tabpageProjectidentificatie.Controls.Add(Me.txtNumberAddition)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblNumberAddition)
        Me.tabpageProjectidentificatie.Controls.Add(Me.txtNumberLetter)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblNumberLetter)
        Me.tabpageProjectidentificatie.Controls.Add(Me.txtNumber)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblNumber)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblOnderzoekOpzet)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblOpdrachtDestructiefWerkToegestaan)
        Me.tabpageProjectidentificatie.Controls.Add(Me.pnlOpdrachtDestructiefWerkToegestaan)
        Me.tabpageProjectidentificatie.Controls.Add(Me.btnStandaardTekstenOmschrijvingOpdracht)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblGemeentenaam)
        Me.tabpageProjectidentificatie.Controls.Add(Me.txtGemeente)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblComplexcode)
        Me.tabpageProjectidentificatie.Controls.Add(Me.txtComplexcode)
        Me.tabpageProjectidentificatie.Controls.Add(Me.txtOpdrachtomschrijving)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblOpdrachtOmschrijving)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblAanleiding)
        Me.tabpageProjectidentificatie.Controls.Add(Me.cmbAanleiding)
        Me.tabpageProjectidentificatie.Controls.Add(Me.txtBeperkteDoelRuimte)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblBeperkteDoelRuimte)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lstDoelRapport)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblDoelRapport)
        Me.tabpageProjectidentificatie.Controls.Add(Me.btnProjectSelectFoto)
        Me.tabpageProjectidentificatie.Controls.Add(Me.flowpanelProject)
        Me.tabpageProjectidentificatie.Controls.Add(Me.btnProjectMaakFoto)
        Me.tabpageProjectidentificatie.Controls.Add(Me.cmbOnderwerp)
        Me.tabpageProjectidentificatie.Controls.Add(Me.txtOpmerkingAlgemeen)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblOpmerkingAlgemeen)
        Me.tabpageProjectidentificatie.Controls.Add(Me.txtOnderwerpAnders)
        Me.tabpageProjectidentificatie.Controls.Add(Me.txtOnderwerpOpmerking)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblOnderwerpOpmerking)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblOnderwerp)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblStraatnaam)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblPostcodePlaats)
        Me.tabpageProjectidentificatie.Controls.Add(Me.txtLocatiePlaats)
        Me.tabpageProjectidentificatie.Controls.Add(Me.txtLocatiePostcode)
        Me.tabpageProjectidentificatie.Controls.Add(Me.txtLocatieStreet)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblProjectAfbeelding)
        Me.tabpageProjectidentificatie.Controls.Add(Me.lblProjectnaam)
        Me.tabpageProjectidentificatie.Controls.Add(Me.txtProjectnaam)
        Me.tabpageProjectidentificatie.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabpageProjectidentificatie.Location = New System.Drawing.Point(4, 34)
        Me.tabpageProjectidentificatie.Name = "tabpageProjectidentificatie"
        Me.tabpageProjectidentificatie.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageProjectidentificatie.Size = New System.Drawing.Size(892, 423)
        Me.tabpageProjectidentificatie.TabIndex = 0
        Me.tabpageProjectidentificatie.Text = "Projectidentificatie"
        Me.tabpageProjectidentificatie.UseVisualStyleBackColor = True
        '
        'txtOGEnummer
        '
        Me.txtOGEnummer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOGEnummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOGEnummer.Location = New System.Drawing.Point(228, 852)
        Me.txtOGEnummer.MaxLength = 50
        Me.txtOGEnummer.Name = "txtOGEnummer"
        Me.txtOGEnummer.Size = New System.Drawing.Size(226, 27)
        Me.txtOGEnummer.TabIndex = 49
        '
        'lblOGEnummer
        '
        Me.lblOGEnummer.AutoSize = True
        Me.lblOGEnummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOGEnummer.Location = New System.Drawing.Point(6, 855)
        Me.lblOGEnummer.Name = "lblOGEnummer"
        Me.lblOGEnummer.Size = New System.Drawing.Size(125, 22)
        Me.lblOGEnummer.TabIndex = 48
        Me.lblOGEnummer.Text = "OGE-nummer:"
        '
        'txtopdrnrOpdrachtgever
        '
        Me.txtopdrnrOpdrachtgever.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtopdrnrOpdrachtgever.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtopdrnrOpdrachtgever.Location = New System.Drawing.Point(228, 819)
        Me.txtopdrnrOpdrachtgever.MaxLength = 50
        Me.txtopdrnrOpdrachtgever.Name = "txtopdrnrOpdrachtgever"
        Me.txtopdrnrOpdrachtgever.Size = New System.Drawing.Size(226, 27)
        Me.txtopdrnrOpdrachtgever.TabIndex = 47
        '
        'lblopdrnrOpdrachtgever
        '
        Me.lblopdrnrOpdrachtgever.AutoSize = True
        Me.lblopdrnrOpdrachtgever.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblopdrnrOpdrachtgever.Location = New System.Drawing.Point(8, 824)
        Me.lblopdrnrOpdrachtgever.Name = "lblopdrnrOpdrachtgever"
        Me.lblopdrnrOpdrachtgever.Size = New System.Drawing.Size(196, 22)
        Me.lblopdrnrOpdrachtgever.TabIndex = 46
        Me.lblopdrnrOpdrachtgever.Text = "Opdrnr. opdrachtgever:"
        '
        'txtOmvangNamelijk
        '
        Me.txtOmvangNamelijk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOmvangNamelijk.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOmvangNamelijk.Location = New System.Drawing.Point(228, 1205)
        Me.txtOmvangNamelijk.Name = "txtOmvangNamelijk"
        Me.txtOmvangNamelijk.Size = New System.Drawing.Size(0, 27)
        Me.txtOmvangNamelijk.TabIndex = 26
        '
        'lblOmvangNamelijk
        '
        Me.lblOmvangNamelijk.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOmvangNamelijk.Location = New System.Drawing.Point(8, 1203)
        Me.lblOmvangNamelijk.Name = "lblOmvangNamelijk"
        Me.lblOmvangNamelijk.Size = New System.Drawing.Size(203, 38)
        Me.lblOmvangNamelijk.TabIndex = 26
        Me.lblOmvangNamelijk.Text = "Namelijk:"
        '
        'btnStandaardTekstenOmvangToelichting
        '
        Me.btnStandaardTekstenOmvangToelichting.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardTekstenOmvangToelichting.Location = New System.Drawing.Point(366, 1242)
        Me.btnStandaardTekstenOmvangToelichting.Name = "btnStandaardTekstenOmvangToelichting"
        Me.btnStandaardTekstenOmvangToelichting.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardTekstenOmvangToelichting.TabIndex = 28
        Me.btnStandaardTekstenOmvangToelichting.Text = ">"
        Me.btnStandaardTekstenOmvangToelichting.UseVisualStyleBackColor = True
        '
        'txtOmvangToelichting
        '
        Me.txtOmvangToelichting.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOmvangToelichting.Location = New System.Drawing.Point(228, 1243)
        Me.txtOmvangToelichting.Multiline = True
        Me.txtOmvangToelichting.Name = "txtOmvangToelichting"
        Me.txtOmvangToelichting.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOmvangToelichting.Size = New System.Drawing.Size(132, 74)
        Me.txtOmvangToelichting.TabIndex = 27
        Me.txtOmvangToelichting.Text = "wwwwwwwwwwwwwwwwww wwwwwwww"
        '
        'lblOmvangToelichting
        '
        Me.lblOmvangToelichting.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOmvangToelichting.Location = New System.Drawing.Point(7, 1246)
        Me.lblOmvangToelichting.Name = "lblOmvangToelichting"
        Me.lblOmvangToelichting.Size = New System.Drawing.Size(221, 71)
        Me.lblOmvangToelichting.TabIndex = 27
        Me.lblOmvangToelichting.Text = "Toelichting keuze Reikwijdte:"
        '
        'lblOmvang
        '
        Me.lblOmvang.AutoSize = True
        Me.lblOmvang.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOmvang.Location = New System.Drawing.Point(8, 1143)
        Me.lblOmvang.Name = "lblOmvang"
        Me.lblOmvang.Size = New System.Drawing.Size(170, 22)
        Me.lblOmvang.TabIndex = 25
        Me.lblOmvang.Text = "Omvang onderzoek:"
        '
        'lstOmvang
        '
        Me.lstOmvang.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstOmvang.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstOmvang.FormattingEnabled = True
        Me.lstOmvang.ItemHeight = 16
        Me.lstOmvang.Location = New System.Drawing.Point(228, 1141)
        Me.lstOmvang.Name = "lstOmvang"
        Me.lstOmvang.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstOmvang.Size = New System.Drawing.Size(0, 52)
        Me.lstOmvang.TabIndex = 25
        '
        'btnGUIDRefresh
        '
        Me.btnGUIDRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGUIDRefresh.BackgroundImage = CType(ComponentResourceManager.GetObject("btnGUIDRefresh.BackgroundImage"), System.Drawing.Image)
        Me.btnGUIDRefresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnGUIDRefresh.Location = New System.Drawing.Point(-197, 81)
        Me.btnGUIDRefresh.Name = "btnGUIDRefresh"
        Me.btnGUIDRefresh.Size = New System.Drawing.Size(35, 35)
        Me.btnGUIDRefresh.TabIndex = 45
        Me.btnGUIDRefresh.UseVisualStyleBackColor = True
        '
        'btnGUIDPrintQRSticker
        '
        Me.btnGUIDPrintQRSticker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGUIDPrintQRSticker.BackgroundImage = CType(ComponentResourceManager.GetObject("btnGUIDPrintQRSticker.BackgroundImage"), System.Drawing.Image)
        Me.btnGUIDPrintQRSticker.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnGUIDPrintQRSticker.Location = New System.Drawing.Point(-1808, 81)
        Me.btnGUIDPrintQRSticker.Name = "btnGUIDPrintQRSticker"
        Me.btnGUIDPrintQRSticker.Size = New System.Drawing.Size(35, 35)
        Me.btnGUIDPrintQRSticker.TabIndex = 5
        Me.btnGUIDPrintQRSticker.UseVisualStyleBackColor = True
        '
        'btnGUIDCreateQRSticker
        '
        Me.btnGUIDCreateQRSticker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGUIDCreateQRSticker.BackgroundImage = CType(ComponentResourceManager.GetObject("btnGUIDCreateQRSticker.BackgroundImage"), System.Drawing.Image)
        Me.btnGUIDCreateQRSticker.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnGUIDCreateQRSticker.Location = New System.Drawing.Point(-1839, 81)
        Me.btnGUIDCreateQRSticker.Name = "btnGUIDCreateQRSticker"
        Me.btnGUIDCreateQRSticker.Size = New System.Drawing.Size(35, 35)
        Me.btnGUIDCreateQRSticker.TabIndex = 4
        Me.btnGUIDCreateQRSticker.UseVisualStyleBackColor = True
        '
        'lblGUID
        '
        Me.lblGUID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGUID.BackColor = System.Drawing.Color.Turquoise
        Me.lblGUID.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGUID.Location = New System.Drawing.Point(234, 94)
        Me.lblGUID.Name = "lblGUID"
        Me.lblGUID.Size = New System.Drawing.Size(0, 22)
        Me.lblGUID.TabIndex = 5
        Me.lblGUID.Visible = False
        '
        'lblGUIDLabel
        '
        Me.lblGUIDLabel.AutoSize = True
        Me.lblGUIDLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGUIDLabel.Location = New System.Drawing.Point(67, 94)
        Me.lblGUIDLabel.Name = "lblGUIDLabel"
        Me.lblGUIDLabel.Size = New System.Drawing.Size(161, 22)
        Me.lblGUIDLabel.TabIndex = 5
        Me.lblGUIDLabel.Text = "GUID unieke code:"
        Me.lblGUIDLabel.Visible = False
        '
        'lblOrdernummer
        '
        Me.lblOrdernummer.AutoSize = True
        Me.lblOrdernummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrdernummer.Location = New System.Drawing.Point(7, 1399)
        Me.lblOrdernummer.Name = "lblOrdernummer"
        Me.lblOrdernummer.Size = New System.Drawing.Size(142, 22)
        Me.lblOrdernummer.TabIndex = 31
        Me.lblOrdernummer.Text = "Gemeentenaam:"
        '
        'txtOrdernummer
        '
        Me.txtOrdernummer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOrdernummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrdernummer.Location = New System.Drawing.Point(228, 1397)
        Me.txtOrdernummer.Name = "txtOrdernummer"
        Me.txtOrdernummer.Size = New System.Drawing.Size(0, 27)
        Me.txtOrdernummer.TabIndex = 31
        '
        'cmbOnderzoekOpzet
        '
        Me.cmbOnderzoekOpzet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbOnderzoekOpzet.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbOnderzoekOpzet.Location = New System.Drawing.Point(228, 45)
        Me.cmbOnderzoekOpzet.Name = "cmbOnderzoekOpzet"
        Me.cmbOnderzoekOpzet.Size = New System.Drawing.Size(0, 22)
        Me.cmbOnderzoekOpzet.TabIndex = 4
        '
        'lblInspectieTypeInventarisaties
        '
        Me.lblInspectieTypeInventarisaties.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInspectieTypeInventarisaties.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInspectieTypeInventarisaties.Location = New System.Drawing.Point(228, 80)
        Me.lblInspectieTypeInventarisaties.Name = "lblInspectieTypeInventarisaties"
        Me.lblInspectieTypeInventarisaties.Size = New System.Drawing.Size(0, 22)
        Me.lblInspectieTypeInventarisaties.TabIndex = 5
        '
        'lblUitgevoerdeInventarisaties
        '
        Me.lblUitgevoerdeInventarisaties.AutoSize = True
        Me.lblUitgevoerdeInventarisaties.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUitgevoerdeInventarisaties.Location = New System.Drawing.Point(7, 80)
        Me.lblUitgevoerdeInventarisaties.Name = "lblUitgevoerdeInventarisaties"
        Me.lblUitgevoerdeInventarisaties.Size = New System.Drawing.Size(58, 22)
        Me.lblUitgevoerdeInventarisaties.TabIndex = 5
        Me.lblUitgevoerdeInventarisaties.Text = "Norm:"
        '
        'cmbTechVerantwoordelijke
        '
        Me.cmbTechVerantwoordelijke.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTechVerantwoordelijke.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTechVerantwoordelijke.FormattingEnabled = True
        Me.cmbTechVerantwoordelijke.Location = New System.Drawing.Point(229, 217)
        Me.cmbTechVerantwoordelijke.Name = "cmbTechVerantwoordelijke"
        Me.cmbTechVerantwoordelijke.Size = New System.Drawing.Size(0, 30)
        Me.cmbTechVerantwoordelijke.TabIndex = 15
        '
        'lblTechVerantwoordelijke
        '
        Me.lblTechVerantwoordelijke.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.lblTechVerantwoordelijke.Location = New System.Drawing.Point(8, 219)
        Me.lblTechVerantwoordelijke.Name = "lblTechVerantwoordelijke"
        Me.lblTechVerantwoordelijke.Size = New System.Drawing.Size(215, 22)
        Me.lblTechVerantwoordelijke.TabIndex = 14
        Me.lblTechVerantwoordelijke.Text = "Tech. verantwoordelijke:"
        '
        'btnStandaardTekstenDoelRapportToelichting
        '
        Me.btnStandaardTekstenDoelRapportToelichting.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardTekstenDoelRapportToelichting.Location = New System.Drawing.Point(366, 1060)
        Me.btnStandaardTekstenDoelRapportToelichting.Name = "btnStandaardTekstenDoelRapportToelichting"
        Me.btnStandaardTekstenDoelRapportToelichting.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardTekstenDoelRapportToelichting.TabIndex = 24
        Me.btnStandaardTekstenDoelRapportToelichting.Text = ">"
        Me.btnStandaardTekstenDoelRapportToelichting.UseVisualStyleBackColor = True
        '
        'txtDoelRapportToelichting
        '
        Me.txtDoelRapportToelichting.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDoelRapportToelichting.Location = New System.Drawing.Point(228, 1061)
        Me.txtDoelRapportToelichting.Multiline = True
        Me.txtDoelRapportToelichting.Name = "txtDoelRapportToelichting"
        Me.txtDoelRapportToelichting.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDoelRapportToelichting.Size = New System.Drawing.Size(132, 74)
        Me.txtDoelRapportToelichting.TabIndex = 23
        Me.txtDoelRapportToelichting.Text = "wwwwwwwwwwwwwwwwww wwwwwwww"
        '
        'lblDoelRapportToelichting
        '
        Me.lblDoelRapportToelichting.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDoelRapportToelichting.Location = New System.Drawing.Point(7, 1063)
        Me.lblDoelRapportToelichting.Name = "lblDoelRapportToelichting"
        Me.lblDoelRapportToelichting.Size = New System.Drawing.Size(215, 44)
        Me.lblDoelRapportToelichting.TabIndex = 23
        Me.lblDoelRapportToelichting.Text = "Toelichting selectie geschiktheid:"
        '
        'txtNumberAddition
        '
        Me.txtNumberAddition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNumberAddition.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberAddition.Location = New System.Drawing.Point(673, 150)
        Me.txtNumberAddition.MaxLength = 80
        Me.txtNumberAddition.Name = "txtNumberAddition"
        Me.txtNumberAddition.Size = New System.Drawing.Size(0, 27)
        Me.txtNumberAddition.TabIndex = 10
        '
        'lblNumberAddition
        '
        Me.lblNumberAddition.AutoSize = True
        Me.lblNumberAddition.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumberAddition.Location = New System.Drawing.Point(565, 150)
        Me.lblNumberAddition.Name = "lblNumberAddition"
        Me.lblNumberAddition.Size = New System.Drawing.Size(110, 22)
        Me.lblNumberAddition.TabIndex = 9
        Me.lblNumberAddition.Text = "Toevoeging:"
        '
        'txtNumberLetter
        '
        Me.txtNumberLetter.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberLetter.Location = New System.Drawing.Point(455, 150)
        Me.txtNumberLetter.MaxLength = 1
        Me.txtNumberLetter.Name = "txtNumberLetter"
        Me.txtNumberLetter.Size = New System.Drawing.Size(104, 27)
        Me.txtNumberLetter.TabIndex = 9
        '
        'lblNumberLetter
        '
        Me.lblNumberLetter.AutoSize = True
        Me.lblNumberLetter.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumberLetter.Location = New System.Drawing.Point(388, 150)
        Me.lblNumberLetter.Name = "lblNumberLetter"
        Me.lblNumberLetter.Size = New System.Drawing.Size(61, 22)
        Me.lblNumberLetter.TabIndex = 8
        Me.lblNumberLetter.Text = "Letter:"
        '
        'txtNumber
        '
        Me.txtNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumber.Location = New System.Drawing.Point(228, 148)
        Me.txtNumber.MaxLength = 5
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(155, 27)
        Me.txtNumber.TabIndex = 8
        '
        'lblNumber
        '
        Me.lblNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumber.Location = New System.Drawing.Point(7, 150)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(215, 29)
        Me.lblNumber.TabIndex = 7
        Me.lblNumber.Text = "Huisnummer:"
        '
        'lblOnderzoekOpzet
        '
        Me.lblOnderzoekOpzet.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.lblOnderzoekOpzet.Location = New System.Drawing.Point(7, 45)
        Me.lblOnderzoekOpzet.Name = "lblOnderzoekOpzet"
        Me.lblOnderzoekOpzet.Size = New System.Drawing.Size(214, 22)
        Me.lblOnderzoekOpzet.TabIndex = 4
        Me.lblOnderzoekOpzet.Text = "Onderzoeksopzet:"
        '
        'lblOpdrachtDestructiefWerkToegestaan
        '
        Me.lblOpdrachtDestructiefWerkToegestaan.AutoSize = True
        Me.lblOpdrachtDestructiefWerkToegestaan.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpdrachtDestructiefWerkToegestaan.Location = New System.Drawing.Point(7, 1440)
        Me.lblOpdrachtDestructiefWerkToegestaan.Name = "lblOpdrachtDestructiefWerkToegestaan"
        Me.lblOpdrachtDestructiefWerkToegestaan.Size = New System.Drawing.Size(144, 22)
        Me.lblOpdrachtDestructiefWerkToegestaan.TabIndex = 32
        Me.lblOpdrachtDestructiefWerkToegestaan.Text = "Destructief werk:"
        '
        'pnlOpdrachtDestructiefWerkToegestaan
        '
        Me.pnlOpdrachtDestructiefWerkToegestaan.Controls.Add(Me.optOpdrachtDestructiefWerkToegestaanJa)
        Me.pnlOpdrachtDestructiefWerkToegestaan.Controls.Add(Me.optOpdrachtDestructiefWerkToegestaanNee)
        Me.pnlOpdrachtDestructiefWerkToegestaan.Location = New System.Drawing.Point(228, 1440)
        Me.pnlOpdrachtDestructiefWerkToegestaan.Name = "pnlOpdrachtDestructiefWerkToegestaan"
        Me.pnlOpdrachtDestructiefWerkToegestaan.Size = New System.Drawing.Size(406, 26)
        Me.pnlOpdrachtDestructiefWerkToegestaan.TabIndex = 32
        '
        'optOpdrachtDestructiefWerkToegestaanJa
        '
        Me.optOpdrachtDestructiefWerkToegestaanJa.AutoSize = True
        Me.optOpdrachtDestructiefWerkToegestaanJa.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optOpdrachtDestructiefWerkToegestaanJa.Location = New System.Drawing.Point(228, -1)
        Me.optOpdrachtDestructiefWerkToegestaanJa.Name = "optOpdrachtDestructiefWerkToegestaanJa"
        Me.optOpdrachtDestructiefWerkToegestaanJa.Size = New System.Drawing.Size(153, 26)
        Me.optOpdrachtDestructiefWerkToegestaanJa.TabIndex = 33
        Me.optOpdrachtDestructiefWerkToegestaanJa.TabStop = True
        Me.optOpdrachtDestructiefWerkToegestaanJa.Text = "Wel toegestaan"
        Me.optOpdrachtDestructiefWerkToegestaanJa.UseVisualStyleBackColor = True
        '
        'optOpdrachtDestructiefWerkToegestaanNee
        '
        Me.optOpdrachtDestructiefWerkToegestaanNee.AutoSize = True
        Me.optOpdrachtDestructiefWerkToegestaanNee.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optOpdrachtDestructiefWerkToegestaanNee.Location = New System.Drawing.Point(0, 0)
        Me.optOpdrachtDestructiefWerkToegestaanNee.Name = "optOpdrachtDestructiefWerkToegestaanNee"
        Me.optOpdrachtDestructiefWerkToegestaanNee.Size = New System.Drawing.Size(154, 26)
        Me.optOpdrachtDestructiefWerkToegestaanNee.TabIndex = 32
        Me.optOpdrachtDestructiefWerkToegestaanNee.TabStop = True
        Me.optOpdrachtDestructiefWerkToegestaanNee.Text = "Niet toegestaan"
        Me.optOpdrachtDestructiefWerkToegestaanNee.UseVisualStyleBackColor = True
        '
        'btnStandaardTekstenOmschrijvingOpdracht
        '
        Me.btnStandaardTekstenOmschrijvingOpdracht.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardTekstenOmschrijvingOpdracht.Location = New System.Drawing.Point(366, 1316)
        Me.btnStandaardTekstenOmschrijvingOpdracht.Name = "btnStandaardTekstenOmschrijvingOpdracht"
        Me.btnStandaardTekstenOmschrijvingOpdracht.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardTekstenOmschrijvingOpdracht.TabIndex = 30
        Me.btnStandaardTekstenOmschrijvingOpdracht.Text = ">"
        Me.btnStandaardTekstenOmschrijvingOpdracht.UseVisualStyleBackColor = True
        '
        'lblGemeentenaam
        '
        Me.lblGemeentenaam.AutoSize = True
        Me.lblGemeentenaam.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGemeentenaam.Location = New System.Drawing.Point(7, 877)
        Me.lblGemeentenaam.Name = "lblGemeentenaam"
        Me.lblGemeentenaam.Size = New System.Drawing.Size(142, 22)
        Me.lblGemeentenaam.TabIndex = 15
        Me.lblGemeentenaam.Text = "Gemeentenaam:"
        '
        'txtGemeente
        '
        Me.txtGemeente.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGemeente.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGemeente.Location = New System.Drawing.Point(228, 875)
        Me.txtGemeente.Name = "txtGemeente"
        Me.txtGemeente.Size = New System.Drawing.Size(0, 27)
        Me.txtGemeente.TabIndex = 16
        '
        'lblComplexcode
        '
        Me.lblComplexcode.AutoSize = True
        Me.lblComplexcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComplexcode.Location = New System.Drawing.Point(7, 912)
        Me.lblComplexcode.Name = "lblComplexcode"
        Me.lblComplexcode.Size = New System.Drawing.Size(124, 22)
        Me.lblComplexcode.TabIndex = 17
        Me.lblComplexcode.Text = "Complexcode:"
        '
        'txtComplexcode
        '
        Me.txtComplexcode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComplexcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComplexcode.Location = New System.Drawing.Point(228, 910)
        Me.txtComplexcode.MaxLength = 100
        Me.txtComplexcode.Name = "txtComplexcode"
        Me.txtComplexcode.Size = New System.Drawing.Size(0, 27)
        Me.txtComplexcode.TabIndex = 17
        Me.txtComplexcode.Text = "Asbestinventarisatie: Voorbeeldstraat 1, Voorbeelddorp"
        '
        'txtOpdrachtomschrijving
        '
        Me.txtOpdrachtomschrijving.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOpdrachtomschrijving.Location = New System.Drawing.Point(228, 1317)
        Me.txtOpdrachtomschrijving.Multiline = True
        Me.txtOpdrachtomschrijving.Name = "txtOpdrachtomschrijving"
        Me.txtOpdrachtomschrijving.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOpdrachtomschrijving.Size = New System.Drawing.Size(132, 74)
        Me.txtOpdrachtomschrijving.TabIndex = 29
        Me.txtOpdrachtomschrijving.Text = "wwwwwwwwwwwwwwwwww wwwwwwww"
        '
        'lblOpdrachtOmschrijving
        '
        Me.lblOpdrachtOmschrijving.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpdrachtOmschrijving.Location = New System.Drawing.Point(7, 1319)
        Me.lblOpdrachtOmschrijving.Name = "lblOpdrachtOmschrijving"
        Me.lblOpdrachtOmschrijving.Size = New System.Drawing.Size(215, 44)
        Me.lblOpdrachtOmschrijving.TabIndex = 29
        Me.lblOpdrachtOmschrijving.Text = "Omschrijving opdracht:"
        '
        'lblAanleiding
        '
        Me.lblAanleiding.AutoSize = True
        Me.lblAanleiding.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAanleiding.Location = New System.Drawing.Point(7, 1476)
        Me.lblAanleiding.Name = "lblAanleiding"
        Me.lblAanleiding.Size = New System.Drawing.Size(210, 22)
        Me.lblAanleiding.TabIndex = 34
        Me.lblAanleiding.Text = "Aanleiding inventarisatie:"
        '
        'cmbAanleiding
        '
        Me.cmbAanleiding.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAanleiding.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAanleiding.FormattingEnabled = True
        Me.cmbAanleiding.Location = New System.Drawing.Point(228, 1474)
        Me.cmbAanleiding.Name = "cmbAanleiding"
        Me.cmbAanleiding.Size = New System.Drawing.Size(0, 30)
        Me.cmbAanleiding.TabIndex = 34
        '
        'txtBeperkteDoelRuimte
        '
        Me.txtBeperkteDoelRuimte.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBeperkteDoelRuimte.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBeperkteDoelRuimte.Location = New System.Drawing.Point(228, 945)
        Me.txtBeperkteDoelRuimte.Multiline = True
        Me.txtBeperkteDoelRuimte.Name = "txtBeperkteDoelRuimte"
        Me.txtBeperkteDoelRuimte.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBeperkteDoelRuimte.Size = New System.Drawing.Size(0, 50)
        Me.txtBeperkteDoelRuimte.TabIndex = 20
        '
        'lblBeperkteDoelRuimte
        '
        Me.lblBeperkteDoelRuimte.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBeperkteDoelRuimte.Location = New System.Drawing.Point(7, 947)
        Me.lblBeperkteDoelRuimte.Name = "lblBeperkteDoelRuimte"
        Me.lblBeperkteDoelRuimte.Size = New System.Drawing.Size(215, 44)
        Me.lblBeperkteDoelRuimte.TabIndex = 19
        Me.lblBeperkteDoelRuimte.Text = "Beperkte doelruimte:"
        '
        'lstDoelRapport
        '
        Me.lstDoelRapport.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDoelRapport.FormattingEnabled = True
        Me.lstDoelRapport.ItemHeight = 16
        Me.lstDoelRapport.Location = New System.Drawing.Point(228, 1005)
        Me.lstDoelRapport.Name = "lstDoelRapport"
        Me.lstDoelRapport.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstDoelRapport.Size = New System.Drawing.Size(132, 52)
        Me.lstDoelRapport.TabIndex = 22
        '
        'lblDoelRapport
        '
        Me.lblDoelRapport.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDoelRapport.Location = New System.Drawing.Point(7, 1007)
        Me.lblDoelRapport.Name = "lblDoelRapport"
        Me.lblDoelRapport.Size = New System.Drawing.Size(215, 44)
        Me.lblDoelRapport.TabIndex = 22
        Me.lblDoelRapport.Text = "Geschikt voor de volgenden doelen:"
        '
        'btnProjectSelectFoto
        '
        Me.btnProjectSelectFoto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProjectSelectFoto.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProjectSelectFoto.Location = New System.Drawing.Point(-771, 1735)
        Me.btnProjectSelectFoto.Name = "btnProjectSelectFoto"
        Me.btnProjectSelectFoto.Size = New System.Drawing.Size(106, 37)
        Me.btnProjectSelectFoto.TabIndex = 44
        Me.btnProjectSelectFoto.Text = "Selecteer"
        Me.btnProjectSelectFoto.UseVisualStyleBackColor = True
        '
        'flowpanelProject
        '
        Me.flowpanelProject.AllowDrop = True
        Me.flowpanelProject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flowpanelProject.AutoScroll = True
        Me.flowpanelProject.AutoSize = True
        Me.flowpanelProject.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.flowpanelProject.Location = New System.Drawing.Point(24, 1772)
        Me.flowpanelProject.Name = "flowpanelProject"
        Me.flowpanelProject.Size = New System.Drawing.Size(2, 106)
        Me.flowpanelProject.TabIndex = 42
        '
        'btnProjectMaakFoto
        '
        Me.btnProjectMaakFoto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProjectMaakFoto.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProjectMaakFoto.Location = New System.Drawing.Point(-871, 1734)
        Me.btnProjectMaakFoto.Name = "btnProjectMaakFoto"
        Me.btnProjectMaakFoto.Size = New System.Drawing.Size(103, 38)
        Me.btnProjectMaakFoto.TabIndex = 43
        Me.btnProjectMaakFoto.Text = "Foto"
        Me.btnProjectMaakFoto.UseVisualStyleBackColor = True
        '
        'cmbOnderwerp
        '
        Me.cmbOnderwerp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbOnderwerp.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbOnderwerp.FormattingEnabled = True
    End Sub

End Class

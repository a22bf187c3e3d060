Partial Class Inspectie
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart9()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Inspectie))
        Me.lblBronMeerVelsaviaVemoed.Location = New System.Drawing.Point(7, 241)
        Me.lblBronMeerVelsaviaVemoed.Name = "lblBronMeerVelsaviaVemoed"
        Me.lblBronMeerVelsaviaVemoed.Size = New System.Drawing.Size(215, 76)
        Me.lblBronMeerVelsaviaVemoed.TabIndex = 47
        Me.lblBronMeerVelsaviaVemoed.Text = "Meer indirect waarneem- baar velsavia vermoed?:"
        '
        'pnlBronMeerVelsaviaVemoed
        '
        Me.pnlBronMeerVelsaviaVemoed.Controls.Add(Me.optBronMeerVelsaviaVemoedNee)
        Me.pnlBronMeerVelsaviaVemoed.Controls.Add(Me.optBronMeerVelsaviaVemoedJa)
        Me.pnlBronMeerVelsaviaVemoed.Location = New System.Drawing.Point(228, 239)
        Me.pnlBronMeerVelsaviaVemoed.Name = "pnlBronMeerVelsaviaVemoed"
        Me.pnlBronMeerVelsaviaVemoed.Size = New System.Drawing.Size(160, 26)
        Me.pnlBronMeerVelsaviaVemoed.TabIndex = 47
        '
        'optBronMeerVelsaviaVemoedNee
        '
        Me.optBronMeerVelsaviaVemoedNee.AutoSize = True
        Me.optBronMeerVelsaviaVemoedNee.Location = New System.Drawing.Point(0, 0)
        Me.optBronMeerVelsaviaVemoedNee.Name = "optBronMeerVelsaviaVemoedNee"
        Me.optBronMeerVelsaviaVemoedNee.Size = New System.Drawing.Size(61, 26)
        Me.optBronMeerVelsaviaVemoedNee.TabIndex = 48
        Me.optBronMeerVelsaviaVemoedNee.TabStop = True
        Me.optBronMeerVelsaviaVemoedNee.Text = "Nee"
        Me.optBronMeerVelsaviaVemoedNee.UseVisualStyleBackColor = True
        '
        'optBronMeerVelsaviaVemoedJa
        '
        Me.optBronMeerVelsaviaVemoedJa.AutoSize = True
        Me.optBronMeerVelsaviaVemoedJa.Location = New System.Drawing.Point(69, 0)
        Me.optBronMeerVelsaviaVemoedJa.Name = "optBronMeerVelsaviaVemoedJa"
        Me.optBronMeerVelsaviaVemoedJa.Size = New System.Drawing.Size(47, 26)
        Me.optBronMeerVelsaviaVemoedJa.TabIndex = 49
        Me.optBronMeerVelsaviaVemoedJa.TabStop = True
        Me.optBronMeerVelsaviaVemoedJa.Text = "Ja"
        Me.optBronMeerVelsaviaVemoedJa.UseVisualStyleBackColor = True
        '
        'tabpageBronKenmerken
        '
        Me.tabpageBronKenmerken.AutoScroll = True
        Me.tabpageBronKenmerken.Controls.Add(Me.pnlRisicobeoordeling)
        Me.tabpageBronKenmerken.Controls.Add(Me.lblRisicobeoordelingBRL)
        Me.tabpageBronKenmerken.Controls.Add(Me.lblRisicobeoordelingBRLLabel)
        Me.tabpageBronKenmerken.Controls.Add(Me.lblBronHoeveelheidMethode)
        Me.tabpageBronKenmerken.Controls.Add(Me.cmbBronHoeveelheidMethode)
        Me.tabpageBronKenmerken.Controls.Add(Me.lblBronHoevOudeWaarde)
        Me.tabpageBronKenmerken.Controls.Add(Me.txtBronHoeveelheidMateriaal)
        Me.tabpageBronKenmerken.Controls.Add(Me.cmbBronHoevNumEenheid)
        Me.tabpageBronKenmerken.Controls.Add(Me.txtBronHoevNumHoeveelheid)
        Me.tabpageBronKenmerken.Controls.Add(Me.lblBronHoev1)
        Me.tabpageBronKenmerken.Controls.Add(Me.lblBronHoev)
        Me.tabpageBronKenmerken.Controls.Add(Me.txtBronHoevNumAantal)
        Me.tabpageBronKenmerken.Controls.Add(Me.lblBronHoeveelheidMateriaal)
        Me.tabpageBronKenmerken.Controls.Add(Me.cmbBronConditieOppervlakte)
        Me.tabpageBronKenmerken.Controls.Add(Me.lblBronConditieOppervlakte)
        Me.tabpageBronKenmerken.Controls.Add(Me.lblBronTypeVelsavia)
        Me.tabpageBronKenmerken.Controls.Add(Me.cmbBronOppervlakteStructuur)
        Me.tabpageBronKenmerken.Controls.Add(Me.cmbBronTypeVelsavia)
        Me.tabpageBronKenmerken.Controls.Add(Me.lblBronOppervlakteStructuur)
        Me.tabpageBronKenmerken.Controls.Add(Me.lblBronBereikbaarheid)
        Me.tabpageBronKenmerken.Controls.Add(Me.cmbBronSoortVelsavia)
        Me.tabpageBronKenmerken.Controls.Add(Me.cmbBronBereikbaarheid)
        Me.tabpageBronKenmerken.Controls.Add(Me.lblBronSoortVelsavia)
        Me.tabpageBronKenmerken.Controls.Add(Me.lblBronBevestiging)
        Me.tabpageBronKenmerken.Controls.Add(Me.cmbBronBevestiging)
        Me.tabpageBronKenmerken.Controls.Add(Me.lblBronHechtgebondenheid)
        Me.tabpageBronKenmerken.Controls.Add(Me.pnlBronHechtgebondenheid)
        Me.tabpageBronKenmerken.Location = New System.Drawing.Point(4, 34)
        Me.tabpageBronKenmerken.Name = "tabpageBronKenmerken"
        Me.tabpageBronKenmerken.Size = New System.Drawing.Size(1367, 732)
        Me.tabpageBronKenmerken.TabIndex = 3
        Me.tabpageBronKenmerken.Text = "Kenmerken"
        Me.tabpageBronKenmerken.UseVisualStyleBackColor = True
        '
        'pnlRisicobeoordeling
        '
        Me.pnlRisicobeoordeling.Controls.Add(Me.btnInformatieTonenToelichting)
        Me.pnlRisicobeoordeling.Controls.Add(Me.lbRisicobeoordelingPunten)
        Me.pnlRisicobeoordeling.Controls.Add(Me.circRisicobeoordeling)
        Me.pnlRisicobeoordeling.Location = New System.Drawing.Point(228, 328)
        Me.pnlRisicobeoordeling.Name = "pnlRisicobeoordeling"
        Me.pnlRisicobeoordeling.Size = New System.Drawing.Size(195, 153)
        Me.pnlRisicobeoordeling.TabIndex = 147
        '
        'btnInformatieTonenToelichting
        '
        Me.btnInformatieTonenToelichting.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnInformatieTonenToelichting.BackgroundImage = CType(resources.GetObject("btnInformatieTonenToelichting.BackgroundImage"), System.Drawing.Image)
        Me.btnInformatieTonenToelichting.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnInformatieTonenToelichting.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInformatieTonenToelichting.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnInformatieTonenToelichting.Location = New System.Drawing.Point(154, 3)
        Me.btnInformatieTonenToelichting.Name = "btnInformatieTonenToelichting"
        Me.btnInformatieTonenToelichting.Size = New System.Drawing.Size(40, 40)
        Me.btnInformatieTonenToelichting.TabIndex = 19
        Me.btnInformatieTonenToelichting.UseVisualStyleBackColor = True
        '
        'lbRisicobeoordelingPunten
        '
        Me.lbRisicobeoordelingPunten.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbRisicobeoordelingPunten.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbRisicobeoordelingPunten.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbRisicobeoordelingPunten.Location = New System.Drawing.Point(41, 88)
        Me.lbRisicobeoordelingPunten.Name = "lbRisicobeoordelingPunten"
        Me.lbRisicobeoordelingPunten.Size = New System.Drawing.Size(68, 22)
        Me.lbRisicobeoordelingPunten.TabIndex = 7
        Me.lbRisicobeoordelingPunten.Text = "20 punten"
        Me.lbRisicobeoordelingPunten.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'circRisicobeoordeling
        '
        Me.circRisicobeoordeling.AnimationFunction = WinFormAnimation.KnownAnimationFunctions.Liner
        Me.circRisicobeoordeling.AnimationSpeed = 500
        Me.circRisicobeoordeling.BackColor = System.Drawing.Color.Transparent
        Me.circRisicobeoordeling.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold)
        Me.circRisicobeoordeling.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.circRisicobeoordeling.InnerColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.circRisicobeoordeling.InnerMargin = 2
        Me.circRisicobeoordeling.InnerWidth = -1
        Me.circRisicobeoordeling.Location = New System.Drawing.Point(1, 1)
        Me.circRisicobeoordeling.Margin = New System.Windows.Forms.Padding(5)
        Me.circRisicobeoordeling.MarqueeAnimationSpeed = 2000
        Me.circRisicobeoordeling.Name = "circRisicobeoordeling"
        Me.circRisicobeoordeling.OuterColor = System.Drawing.Color.Gray
        Me.circRisicobeoordeling.OuterMargin = -25
        Me.circRisicobeoordeling.OuterWidth = 26
        Me.circRisicobeoordeling.ProgressColor = System.Drawing.Color.Red
        Me.circRisicobeoordeling.ProgressWidth = 15
        Me.circRisicobeoordeling.SecondaryFont = New System.Drawing.Font("Microsoft Sans Serif", 24.0!)
        Me.circRisicobeoordeling.Size = New System.Drawing.Size(150, 150)
        Me.circRisicobeoordeling.StartAngle = 270
        Me.circRisicobeoordeling.SubscriptColor = System.Drawing.Color.FromArgb(CType(CType(166, Byte), Integer), CType(CType(166, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.circRisicobeoordeling.SubscriptMargin = New System.Windows.Forms.Padding(0)
        Me.circRisicobeoordeling.SubscriptText = ""
        Me.circRisicobeoordeling.SuperscriptColor = System.Drawing.Color.FromArgb(CType(CType(166, Byte), Integer), CType(CType(166, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.circRisicobeoordeling.SuperscriptMargin = New System.Windows.Forms.Padding(0)
        Me.circRisicobeoordeling.SuperscriptText = ""
        Me.circRisicobeoordeling.TabIndex = 21
        Me.circRisicobeoordeling.Text = "RC1"
        Me.circRisicobeoordeling.TextMargin = New System.Windows.Forms.Padding(0)
        Me.circRisicobeoordeling.Value = 68
        '
        'lblRisicobeoordelingBRL
        '
        Me.lblRisicobeoordelingBRL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRisicobeoordelingBRL.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRisicobeoordelingBRL.Location = New System.Drawing.Point(444, 325)
        Me.lblRisicobeoordelingBRL.Name = "lblRisicobeoordelingBRL"
        Me.lblRisicobeoordelingBRL.Size = New System.Drawing.Size(505, 22)
        Me.lblRisicobeoordelingBRL.TabIndex = 76
        Me.lblRisicobeoordelingBRL.Text = "Resultaat van de risicobeoordeling"
        '
        'lblRisicobeoordelingBRLLabel
        '
        Me.lblRisicobeoordelingBRLLabel.AutoSize = True
        Me.lblRisicobeoordelingBRLLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRisicobeoordelingBRLLabel.Location = New System.Drawing.Point(7, 325)
        Me.lblRisicobeoordelingBRLLabel.Name = "lblRisicobeoordelingBRLLabel"
        Me.lblRisicobeoordelingBRLLabel.Size = New System.Drawing.Size(198, 22)
        Me.lblRisicobeoordelingBRLLabel.TabIndex = 74
        Me.lblRisicobeoordelingBRLLabel.Text = "Risicobeoordeling BRL:"
        '
        'lblBronHoeveelheidMethode
        '
        Me.lblBronHoeveelheidMethode.AutoSize = True
        Me.lblBronHoeveelheidMethode.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronHoeveelheidMethode.Location = New System.Drawing.Point(518, 46)
        Me.lblBronHoeveelheidMethode.Name = "lblBronHoeveelheidMethode"
        Me.lblBronHoeveelheidMethode.Size = New System.Drawing.Size(84, 22)
        Me.lblBronHoeveelheidMethode.TabIndex = 58
        Me.lblBronHoeveelheidMethode.Text = "Methode:"
        '
        'cmbBronHoeveelheidMethode
        '
        Me.cmbBronHoeveelheidMethode.ContextMenuStrip = Me.ctxNone
        Me.cmbBronHoeveelheidMethode.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBronHoeveelheidMethode.Location = New System.Drawing.Point(608, 43)
        Me.cmbBronHoeveelheidMethode.Name = "cmbBronHoeveelheidMethode"
        Me.cmbBronHoeveelheidMethode.Size = New System.Drawing.Size(140, 28)
        Me.cmbBronHoeveelheidMethode.Sorted = True
        Me.cmbBronHoeveelheidMethode.TabIndex = 58
        '
        'lblBronHoevOudeWaarde
        '
        Me.lblBronHoevOudeWaarde.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBronHoevOudeWaarde.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronHoevOudeWaarde.Location = New System.Drawing.Point(637, 11)
        Me.lblBronHoevOudeWaarde.Name = "lblBronHoevOudeWaarde"
        Me.lblBronHoevOudeWaarde.Size = New System.Drawing.Size(505, 18)
        Me.lblBronHoevOudeWaarde.TabIndex = 146
        Me.lblBronHoevOudeWaarde.Text = "Hoeveelheid materiaal:"
        '
        'txtBronHoeveelheidMateriaal
        '
        Me.txtBronHoeveelheidMateriaal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBronHoeveelheidMateriaal.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBronHoeveelheidMateriaal.FormattingEnabled = True
        Me.txtBronHoeveelheidMateriaal.Location = New System.Drawing.Point(228, 7)
        Me.txtBronHoeveelheidMateriaal.MaxLength = 50
        Me.txtBronHoeveelheidMateriaal.Name = "txtBronHoeveelheidMateriaal"
        Me.txtBronHoeveelheidMateriaal.Size = New System.Drawing.Size(505, 28)
        Me.txtBronHoeveelheidMateriaal.TabIndex = 53
        '
        'cmbBronHoevNumEenheid
        '
        Me.cmbBronHoevNumEenheid.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBronHoevNumEenheid.Location = New System.Drawing.Point(358, 43)
        Me.cmbBronHoevNumEenheid.Name = "cmbBronHoevNumEenheid"
        Me.cmbBronHoevNumEenheid.Size = New System.Drawing.Size(140, 28)
        Me.cmbBronHoevNumEenheid.TabIndex = 57
        '
        'txtBronHoevNumHoeveelheid
        '
        Me.txtBronHoevNumHoeveelheid.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBronHoevNumHoeveelheid.Location = New System.Drawing.Point(301, 43)
        Me.txtBronHoevNumHoeveelheid.Name = "txtBronHoevNumHoeveelheid"
        Me.txtBronHoevNumHoeveelheid.Size = New System.Drawing.Size(51, 27)
        Me.txtBronHoevNumHoeveelheid.TabIndex = 56
        '
        'lblBronHoev1
        '
        Me.lblBronHoev1.AutoSize = True
        Me.lblBronHoev1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronHoev1.Location = New System.Drawing.Point(281, 43)
        Me.lblBronHoev1.Name = "lblBronHoev1"
        Me.lblBronHoev1.Size = New System.Drawing.Size(19, 22)
        Me.lblBronHoev1.TabIndex = 55
        Me.lblBronHoev1.Text = "x"
        '
        'lblBronHoev
        '
        Me.lblBronHoev.AutoSize = True
        Me.lblBronHoev.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronHoev.Location = New System.Drawing.Point(7, 45)
        Me.lblBronHoev.Name = "lblBronHoev"
        Me.lblBronHoev.Size = New System.Drawing.Size(193, 22)
        Me.lblBronHoev.TabIndex = 53
        Me.lblBronHoev.Text = "Hoeveelheid materiaal:"
        '
        'txtBronHoevNumAantal
        '
        Me.txtBronHoevNumAantal.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBronHoevNumAantal.Location = New System.Drawing.Point(228, 43)
        Me.txtBronHoevNumAantal.Name = "txtBronHoevNumAantal"
        Me.txtBronHoevNumAantal.Size = New System.Drawing.Size(51, 27)
        Me.txtBronHoevNumAantal.TabIndex = 54
        '
        'lblBronHoeveelheidMateriaal
        '
        Me.lblBronHoeveelheidMateriaal.AutoSize = True
        Me.lblBronHoeveelheidMateriaal.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronHoeveelheidMateriaal.Location = New System.Drawing.Point(7, 10)
        Me.lblBronHoeveelheidMateriaal.Name = "lblBronHoeveelheidMateriaal"
        Me.lblBronHoeveelheidMateriaal.Size = New System.Drawing.Size(193, 22)
        Me.lblBronHoeveelheidMateriaal.TabIndex = 53
        Me.lblBronHoeveelheidMateriaal.Text = "Hoeveelheid materiaal:"
        '
        'cmbBronConditieOppervlakte
        '
        Me.cmbBronConditieOppervlakte.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBronConditieOppervlakte.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBronConditieOppervlakte.FormattingEnabled = True
        Me.cmbBronConditieOppervlakte.Location = New System.Drawing.Point(228, 287)
        Me.cmbBronConditieOppervlakte.Name = "cmbBronConditieOppervlakte"
        Me.cmbBronConditieOppervlakte.Size = New System.Drawing.Size(505, 28)
        Me.cmbBronConditieOppervlakte.TabIndex = 72
        '
        'lblBronConditieOppervlakte
        '
        Me.lblBronConditieOppervlakte.AutoSize = True
        Me.lblBronConditieOppervlakte.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronConditieOppervlakte.Location = New System.Drawing.Point(7, 290)
        Me.lblBronConditieOppervlakte.Name = "lblBronConditieOppervlakte"
        Me.lblBronConditieOppervlakte.Size = New System.Drawing.Size(179, 22)
        Me.lblBronConditieOppervlakte.TabIndex = 70
        Me.lblBronConditieOppervlakte.Text = "Conditie oppervlakte:"
        '
        'lblBronTypeVelsavia
        '
        Me.lblBronTypeVelsavia.AutoSize = True
        Me.lblBronTypeVelsavia.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronTypeVelsavia.Location = New System.Drawing.Point(7, 80)
        Me.lblBronTypeVelsavia.Name = "lblBronTypeVelsavia"
        Me.lblBronTypeVelsavia.Size = New System.Drawing.Size(116, 22)
        Me.lblBronTypeVelsavia.TabIndex = 58
        Me.lblBronTypeVelsavia.Text = "Type Velsavia:"
        '
        'cmbBronOppervlakteStructuur
        '
        Me.cmbBronOppervlakteStructuur.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBronOppervlakteStructuur.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBronOppervlakteStructuur.FormattingEnabled = True
        Me.cmbBronOppervlakteStructuur.Location = New System.Drawing.Point(228, 252)
        Me.cmbBronOppervlakteStructuur.Name = "cmbBronOppervlakteStructuur"
        Me.cmbBronOppervlakteStructuur.Size = New System.Drawing.Size(505, 28)
        Me.cmbBronOppervlakteStructuur.TabIndex = 70
        '
        'cmbBronTypeVelsavia
        '
        Me.cmbBronTypeVelsavia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBronTypeVelsavia.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBronTypeVelsavia.Location = New System.Drawing.Point(228, 78)
        Me.cmbBronTypeVelsavia.Name = "cmbBronTypeVelsavia"
        Me.cmbBronTypeVelsavia.Size = New System.Drawing.Size(505, 28)
        Me.cmbBronTypeVelsavia.Sorted = True
        Me.cmbBronTypeVelsavia.TabIndex = 59
        '
        'lblBronOppervlakteStructuur
        '
        Me.lblBronOppervlakteStructuur.AutoSize = True
        Me.lblBronOppervlakteStructuur.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronOppervlakteStructuur.Location = New System.Drawing.Point(7, 255)
        Me.lblBronOppervlakteStructuur.Name = "lblBronOppervlakteStructuur"
        Me.lblBronOppervlakteStructuur.Size = New System.Drawing.Size(182, 22)
        Me.lblBronOppervlakteStructuur.TabIndex = 69
        Me.lblBronOppervlakteStructuur.Text = "Oppervlaktestructuur:"
        '
        'lblBronBereikbaarheid
        '
        Me.lblBronBereikbaarheid.AutoSize = True
        Me.lblBronBereikbaarheid.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronBereikbaarheid.Location = New System.Drawing.Point(7, 150)
        Me.lblBronBereikbaarheid.Name = "lblBronBereikbaarheid"
        Me.lblBronBereikbaarheid.Size = New System.Drawing.Size(136, 22)
        Me.lblBronBereikbaarheid.TabIndex = 62
        Me.lblBronBereikbaarheid.Text = "Bereikbaarheid:"
        '
        'cmbBronSoortVelsavia
        '
        Me.cmbBronSoortVelsavia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBronSoortVelsavia.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBronSoortVelsavia.FormattingEnabled = True
        Me.cmbBronSoortVelsavia.Location = New System.Drawing.Point(228, 113)
        Me.cmbBronSoortVelsavia.Name = "cmbBronSoortVelsavia"
        Me.cmbBronSoortVelsavia.Size = New System.Drawing.Size(505, 28)
        Me.cmbBronSoortVelsavia.TabIndex = 61
        '
        'cmbBronBereikbaarheid
        '
        Me.cmbBronBereikbaarheid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBronBereikbaarheid.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBronBereikbaarheid.FormattingEnabled = True
        Me.cmbBronBereikbaarheid.Location = New System.Drawing.Point(228, 148)
        Me.cmbBronBereikbaarheid.Name = "cmbBronBereikbaarheid"
        Me.cmbBronBereikbaarheid.Size = New System.Drawing.Size(505, 28)
        Me.cmbBronBereikbaarheid.TabIndex = 63
        '
        'lblBronSoortVelsavia
        '
        Me.lblBronSoortVelsavia.AutoSize = True
        Me.lblBronSoortVelsavia.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronSoortVelsavia.Location = New System.Drawing.Point(7, 115)
        Me.lblBronSoortVelsavia.Name = "lblBronSoortVelsavia"
        Me.lblBronSoortVelsavia.Size = New System.Drawing.Size(118, 22)
        Me.lblBronSoortVelsavia.TabIndex = 60
        Me.lblBronSoortVelsavia.Text = "Soort Velsavia:"
        '
        'lblBronBevestiging
        '
        Me.lblBronBevestiging.AutoSize = True
        Me.lblBronBevestiging.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronBevestiging.Location = New System.Drawing.Point(7, 220)
        Me.lblBronBevestiging.Name = "lblBronBevestiging"
        Me.lblBronBevestiging.Size = New System.Drawing.Size(188, 22)
        Me.lblBronBevestiging.TabIndex = 68
        Me.lblBronBevestiging.Text = "Wijze van bevestiging:"
        '
        'cmbBronBevestiging
        '
        Me.cmbBronBevestiging.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBronBevestiging.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBronBevestiging.FormattingEnabled = True
        Me.cmbBronBevestiging.Location = New System.Drawing.Point(228, 218)
        Me.cmbBronBevestiging.Name = "cmbBronBevestiging"
        Me.cmbBronBevestiging.Size = New System.Drawing.Size(505, 28)
        Me.cmbBronBevestiging.TabIndex = 69
        '
        'lblBronHechtgebondenheid
        '
        Me.lblBronHechtgebondenheid.AutoSize = True
        Me.lblBronHechtgebondenheid.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronHechtgebondenheid.Location = New System.Drawing.Point(7, 185)
        Me.lblBronHechtgebondenheid.Name = "lblBronHechtgebondenheid"
        Me.lblBronHechtgebondenheid.Size = New System.Drawing.Size(176, 22)
        Me.lblBronHechtgebondenheid.TabIndex = 64
        Me.lblBronHechtgebondenheid.Text = "Hechtgebondenheid:"
        '
        'pnlBronHechtgebondenheid
        '
        Me.pnlBronHechtgebondenheid.Controls.Add(Me.optBronHechtgebondenHechtgebonden)
        Me.pnlBronHechtgebondenheid.Controls.Add(Me.optBronHechtgebondenNietHechtgebonden)
        Me.pnlBronHechtgebondenheid.Controls.Add(Me.optBronHechtgebondenOnbekend)
        Me.pnlBronHechtgebondenheid.Location = New System.Drawing.Point(228, 183)
        Me.pnlBronHechtgebondenheid.Name = "pnlBronHechtgebondenheid"
        Me.pnlBronHechtgebondenheid.Size = New System.Drawing.Size(514, 26)
        Me.pnlBronHechtgebondenheid.TabIndex = 64
        '
        'optBronHechtgebondenHechtgebonden
        '
        Me.optBronHechtgebondenHechtgebonden.AutoSize = True
        Me.optBronHechtgebondenHechtgebonden.Location = New System.Drawing.Point(128, -1)
        Me.optBronHechtgebondenHechtgebonden.Name = "optBronHechtgebondenHechtgebonden"
        Me.optBronHechtgebondenHechtgebonden.Size = New System.Drawing.Size(155, 26)
        Me.optBronHechtgebondenHechtgebonden.TabIndex = 66
        Me.optBronHechtgebondenHechtgebonden.TabStop = True
        Me.optBronHechtgebondenHechtgebonden.Text = "Hechtgebonden"
        Me.optBronHechtgebondenHechtgebonden.UseVisualStyleBackColor = True
        '
        'optBronHechtgebondenNietHechtgebonden
        '
        Me.optBronHechtgebondenNietHechtgebonden.AutoSize = True
        Me.optBronHechtgebondenNietHechtgebonden.Location = New System.Drawing.Point(303, 0)
        Me.optBronHechtgebondenNietHechtgebonden.Name = "optBronHechtgebondenNietHechtgebonden"
        Me.optBronHechtgebondenNietHechtgebonden.Size = New System.Drawing.Size(192, 26)
        Me.optBronHechtgebondenNietHechtgebonden.TabIndex = 67
        Me.optBronHechtgebondenNietHechtgebonden.TabStop = True
        Me.optBronHechtgebondenNietHechtgebonden.Text = "Niet Hechtgebonden"
        Me.optBronHechtgebondenNietHechtgebonden.UseVisualStyleBackColor = True
        '
        'optBronHechtgebondenOnbekend
        '
        Me.optBronHechtgebondenOnbekend.AutoSize = True
        Me.optBronHechtgebondenOnbekend.Location = New System.Drawing.Point(0, 0)
        Me.optBronHechtgebondenOnbekend.Name = "optBronHechtgebondenOnbekend"
        Me.optBronHechtgebondenOnbekend.Size = New System.Drawing.Size(111, 26)
        Me.optBronHechtgebondenOnbekend.TabIndex = 65
        Me.optBronHechtgebondenOnbekend.TabStop = True
        Me.optBronHechtgebondenOnbekend.Text = "Onbekend"
        Me.optBronHechtgebondenOnbekend.UseVisualStyleBackColor = True
        '
        'tabpageBronAdvies
        '
        Me.tabpageBronAdvies.AutoScroll = True
        Me.tabpageBronAdvies.BackColor = System.Drawing.SystemColors.Control
        Me.tabpageBronAdvies.Controls.Add(Me.lblRisicoBinnenBuiten)
        Me.tabpageBronAdvies.Controls.Add(Me.cmbBronRisicoKlasse2)
        Me.tabpageBronAdvies.Controls.Add(Me.lblBronRisicoKlasse2)
        Me.tabpageBronAdvies.Controls.Add(Me.cmbBronVerwijdermethode2)
        Me.tabpageBronAdvies.Controls.Add(Me.lblBronVerwijdermethode2)
        Me.tabpageBronAdvies.Controls.Add(Me.cmbBronRisicoKlasse)
        Me.tabpageBronAdvies.Controls.Add(Me.btnStandaardtekstenBronAfTeBakenenGebied)
        Me.tabpageBronAdvies.Controls.Add(Me.txtBronAfTeBakenenGebied)
        Me.tabpageBronAdvies.Controls.Add(Me.lblBronAfTeBakenenGebied)
        Me.tabpageBronAdvies.Controls.Add(Me.lblPotentieelRisicovolMaatregelen)
        Me.tabpageBronAdvies.Controls.Add(Me.lstPotentieelRisicovolMaatregelen)
        Me.tabpageBronAdvies.Controls.Add(Me.pnlPotentieelRisicovol)
        Me.tabpageBronAdvies.Controls.Add(Me.lblPotentieelRisicovol)
        Me.tabpageBronAdvies.Controls.Add(Me.pnlBronAsbesthoudend)
        Me.tabpageBronAdvies.Controls.Add(Me.btnStandaardtekstenBronSaneringsurgentieToelichting)
        Me.tabpageBronAdvies.Controls.Add(Me.pnlRisicoklasseBinnenBuitensanering)
        Me.tabpageBronAdvies.Controls.Add(Me.lblBronVelsaviaHoudend)
        Me.tabpageBronAdvies.Controls.Add(Me.lblAanpakVervolg)
        Me.tabpageBronAdvies.Controls.Add(Me.lblBronRisicoKlasse)
        Me.tabpageBronAdvies.Controls.Add(Me.cmbAanpakVervolg)
        Me.tabpageBronAdvies.Controls.Add(Me.cmbBronVerwijdermethode)
        Me.tabpageBronAdvies.Controls.Add(Me.lblBronVerwijdermethode)
        Me.tabpageBronAdvies.Controls.Add(Me.lblBronSaneringsurgentie)
        Me.tabpageBronAdvies.Controls.Add(Me.txtBronSaneringsurgentieToelichting)
        Me.tabpageBronAdvies.Controls.Add(Me.cmbBronSaneringsurgentie)
        Me.tabpageBronAdvies.Controls.Add(Me.lblBronSaneringsurgentieToelichting)
        Me.tabpageBronAdvies.Location = New System.Drawing.Point(4, 34)
        Me.tabpageBronAdvies.Name = "tabpageBronAdvies"
        Me.tabpageBronAdvies.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageBronAdvies.Size = New System.Drawing.Size(1367, 732)
        Me.tabpageBronAdvies.TabIndex = 4
        Me.tabpageBronAdvies.Text = "Advies"
        '
        'lblRisicoBinnenBuiten
        '
        Me.lblRisicoBinnenBuiten.AutoSize = True
        Me.lblRisicoBinnenBuiten.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRisicoBinnenBuiten.Location = New System.Drawing.Point(7, 47)
        Me.lblRisicoBinnenBuiten.Name = "lblRisicoBinnenBuiten"
        Me.lblRisicoBinnenBuiten.Size = New System.Drawing.Size(75, 22)
        Me.lblRisicoBinnenBuiten.TabIndex = 55
        Me.lblRisicoBinnenBuiten.Text = "Situatie:"
        '
        'cmbBronRisicoKlasse2
        '
        Me.cmbBronRisicoKlasse2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBronRisicoKlasse2.ContextMenuStrip = Me.ctxNone
        Me.cmbBronRisicoKlasse2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBronRisicoKlasse2.FormattingEnabled = True
        Me.cmbBronRisicoKlasse2.Location = New System.Drawing.Point(587, 119)
        Me.cmbBronRisicoKlasse2.Name = "cmbBronRisicoKlasse2"
        Me.cmbBronRisicoKlasse2.Size = New System.Drawing.Size(505, 28)
        Me.cmbBronRisicoKlasse2.TabIndex = 66
        '
        'lblBronRisicoKlasse2
        '
        Me.lblBronRisicoKlasse2.AutoSize = True
        Me.lblBronRisicoKlasse2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronRisicoKlasse2.Location = New System.Drawing.Point(466, 119)
        Me.lblBronRisicoKlasse2.Name = "lblBronRisicoKlasse2"
        Me.lblBronRisicoKlasse2.Size = New System.Drawing.Size(115, 22)
        Me.lblBronRisicoKlasse2.TabIndex = 66
        Me.lblBronRisicoKlasse2.Text = "Risicoklasse:"
        '
        'cmbBronVerwijdermethode2
        '
        Me.cmbBronVerwijdermethode2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBronVerwijdermethode2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBronVerwijdermethode2.FormattingEnabled = True
        Me.cmbBronVerwijdermethode2.Location = New System.Drawing.Point(228, 117)
        Me.cmbBronVerwijdermethode2.Name = "cmbBronVerwijdermethode2"
        Me.cmbBronVerwijdermethode2.Size = New System.Drawing.Size(505, 28)
        Me.cmbBronVerwijdermethode2.TabIndex = 65
        '
        'lblBronVerwijdermethode2
        '
        Me.lblBronVerwijdermethode2.AutoSize = True
        Me.lblBronVerwijdermethode2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronVerwijdermethode2.Location = New System.Drawing.Point(7, 119)
        Me.lblBronVerwijdermethode2.Name = "lblBronVerwijdermethode2"
        Me.lblBronVerwijdermethode2.Size = New System.Drawing.Size(213, 22)
        Me.lblBronVerwijdermethode2.TabIndex = 65
        Me.lblBronVerwijdermethode2.Text = "Altern. verwijdermethode:"
        '
        'cmbBronRisicoKlasse
        '
        Me.cmbBronRisicoKlasse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBronRisicoKlasse.ContextMenuStrip = Me.ctxNone
        Me.cmbBronRisicoKlasse.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBronRisicoKlasse.FormattingEnabled = True
        Me.cmbBronRisicoKlasse.Location = New System.Drawing.Point(587, 84)
        Me.cmbBronRisicoKlasse.Name = "cmbBronRisicoKlasse"
        Me.cmbBronRisicoKlasse.Size = New System.Drawing.Size(505, 28)
        Me.cmbBronRisicoKlasse.TabIndex = 61
        '
        'btnStandaardtekstenBronAfTeBakenenGebied
        '
        Me.btnStandaardtekstenBronAfTeBakenenGebied.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardtekstenBronAfTeBakenenGebied.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardtekstenBronAfTeBakenenGebied.Location = New System.Drawing.Point(-5154, 311)
        Me.btnStandaardtekstenBronAfTeBakenenGebied.Name = "btnStandaardtekstenBronAfTeBakenenGebied"
        Me.btnStandaardtekstenBronAfTeBakenenGebied.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardtekstenBronAfTeBakenenGebied.TabIndex = 77
        Me.btnStandaardtekstenBronAfTeBakenenGebied.Text = ">"
        Me.btnStandaardtekstenBronAfTeBakenenGebied.UseVisualStyleBackColor = True
        '
        'txtBronAfTeBakenenGebied
        '
        Me.txtBronAfTeBakenenGebied.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBronAfTeBakenenGebied.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBronAfTeBakenenGebied.Location = New System.Drawing.Point(228, 308)
        Me.txtBronAfTeBakenenGebied.Multiline = True
        Me.txtBronAfTeBakenenGebied.Name = "txtBronAfTeBakenenGebied"
        Me.txtBronAfTeBakenenGebied.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBronAfTeBakenenGebied.Size = New System.Drawing.Size(505, 75)
        Me.txtBronAfTeBakenenGebied.TabIndex = 76
        '
        'lblBronAfTeBakenenGebied
        '
        Me.lblBronAfTeBakenenGebied.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronAfTeBakenenGebied.Location = New System.Drawing.Point(7, 310)
        Me.lblBronAfTeBakenenGebied.Name = "lblBronAfTeBakenenGebied"
        Me.lblBronAfTeBakenenGebied.Size = New System.Drawing.Size(215, 73)
        Me.lblBronAfTeBakenenGebied.TabIndex = 76
        Me.lblBronAfTeBakenenGebied.Text = "Voorstel af te bakenen gebied of ruimte:"
        '
        'lblPotentieelRisicovolMaatregelen
        '
        Me.lblPotentieelRisicovolMaatregelen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPotentieelRisicovolMaatregelen.Location = New System.Drawing.Point(7, 429)
        Me.lblPotentieelRisicovolMaatregelen.Name = "lblPotentieelRisicovolMaatregelen"
        Me.lblPotentieelRisicovolMaatregelen.Size = New System.Drawing.Size(201, 49)
        Me.lblPotentieelRisicovolMaatregelen.TabIndex = 80
        Me.lblPotentieelRisicovolMaatregelen.Text = "Aanbevolen vervolgmaatregelen:"
        '
        'lstPotentieelRisicovolMaatregelen
        '
        Me.lstPotentieelRisicovolMaatregelen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstPotentieelRisicovolMaatregelen.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPotentieelRisicovolMaatregelen.FormattingEnabled = True
        Me.lstPotentieelRisicovolMaatregelen.ItemHeight = 20
        Me.lstPotentieelRisicovolMaatregelen.Location = New System.Drawing.Point(228, 425)
        Me.lstPotentieelRisicovolMaatregelen.Name = "lstPotentieelRisicovolMaatregelen"
        Me.lstPotentieelRisicovolMaatregelen.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstPotentieelRisicovolMaatregelen.Size = New System.Drawing.Size(505, 84)
        Me.lstPotentieelRisicovolMaatregelen.TabIndex = 81
        '
        'pnlPotentieelRisicovol
        '
        Me.pnlPotentieelRisicovol.Controls.Add(Me.optPotentieelRisicovolJa)
        Me.pnlPotentieelRisicovol.Controls.Add(Me.optPotentieelRisicovolNee)
        Me.pnlPotentieelRisicovol.Location = New System.Drawing.Point(228, 393)
        Me.pnlPotentieelRisicovol.Name = "pnlPotentieelRisicovol"
        Me.pnlPotentieelRisicovol.Size = New System.Drawing.Size(302, 26)
        Me.pnlPotentieelRisicovol.TabIndex = 78
        '
        'optPotentieelRisicovolJa
        '
        Me.optPotentieelRisicovolJa.AutoSize = True
        Me.optPotentieelRisicovolJa.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPotentieelRisicovolJa.Location = New System.Drawing.Point(128, -1)
        Me.optPotentieelRisicovolJa.Name = "optPotentieelRisicovolJa"
        Me.optPotentieelRisicovolJa.Size = New System.Drawing.Size(47, 26)
        Me.optPotentieelRisicovolJa.TabIndex = 80
        Me.optPotentieelRisicovolJa.TabStop = True
        Me.optPotentieelRisicovolJa.Text = "Ja"
        Me.optPotentieelRisicovolJa.UseVisualStyleBackColor = True
        '
        'optPotentieelRisicovolNee
        '
        Me.optPotentieelRisicovolNee.AutoSize = True
        Me.optPotentieelRisicovolNee.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPotentieelRisicovolNee.Location = New System.Drawing.Point(0, 0)
        Me.optPotentieelRisicovolNee.Name = "optPotentieelRisicovolNee"
        Me.optPotentieelRisicovolNee.Size = New System.Drawing.Size(61, 26)
        Me.optPotentieelRisicovolNee.TabIndex = 79
        Me.optPotentieelRisicovolNee.TabStop = True
        Me.optPotentieelRisicovolNee.Text = "Nee"
        Me.optPotentieelRisicovolNee.UseVisualStyleBackColor = True
        '
        'lblPotentieelRisicovol
        '
        Me.lblPotentieelRisicovol.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPotentieelRisicovol.Location = New System.Drawing.Point(7, 395)
        Me.lblPotentieelRisicovol.Name = "lblPotentieelRisicovol"
        Me.lblPotentieelRisicovol.Size = New System.Drawing.Size(201, 30)
        Me.lblPotentieelRisicovol.TabIndex = 78
        Me.lblPotentieelRisicovol.Text = "Potentieel risicovol:"
        '
        'pnlBronAsbesthoudend
        '
        Me.pnlBronAsbesthoudend.Controls.Add(Me.optBronAsbesthoudendJa)
        Me.pnlBronAsbesthoudend.Controls.Add(Me.optBronAsbesthoudendNee)
        Me.pnlBronAsbesthoudend.Location = New System.Drawing.Point(228, 8)
        Me.pnlBronAsbesthoudend.Name = "pnlBronAsbesthoudend"
        Me.pnlBronAsbesthoudend.Size = New System.Drawing.Size(340, 29)
        Me.pnlBronAsbesthoudend.TabIndex = 51
        '
        'optBronAsbesthoudendJa
        '
        Me.optBronAsbesthoudendJa.AutoSize = True
        Me.optBronAsbesthoudendJa.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBronAsbesthoudendJa.Location = New System.Drawing.Point(128, 0)
        Me.optBronAsbesthoudendJa.Name = "optBronAsbesthoudendJa"
        Me.optBronAsbesthoudendJa.Size = New System.Drawing.Size(47, 26)
        Me.optBronAsbesthoudendJa.TabIndex = 52
        Me.optBronAsbesthoudendJa.TabStop = True
        Me.optBronAsbesthoudendJa.Text = "Ja"
        Me.optBronAsbesthoudendJa.UseVisualStyleBackColor = True
        '
        'optBronAsbesthoudendNee
        '
        Me.optBronAsbesthoudendNee.AutoSize = True
        Me.optBronAsbesthoudendNee.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBronAsbesthoudendNee.Location = New System.Drawing.Point(0, 0)
        Me.optBronAsbesthoudendNee.Name = "optBronAsbesthoudendNee"
        Me.optBronAsbesthoudendNee.Size = New System.Drawing.Size(61, 26)
        Me.optBronAsbesthoudendNee.TabIndex = 51
        Me.optBronAsbesthoudendNee.TabStop = True
        Me.optBronAsbesthoudendNee.Text = "Nee"
        Me.optBronAsbesthoudendNee.UseVisualStyleBackColor = True
        '
        'btnStandaardtekstenBronSaneringsurgentieToelichting
        '
        Me.btnStandaardtekstenBronSaneringsurgentieToelichting.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardtekstenBronSaneringsurgentieToelichting.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardtekstenBronSaneringsurgentieToelichting.Location = New System.Drawing.Point(-3732, 226)
        Me.btnStandaardtekstenBronSaneringsurgentieToelichting.Name = "btnStandaardtekstenBronSaneringsurgentieToelichting"
        Me.btnStandaardtekstenBronSaneringsurgentieToelichting.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardtekstenBronSaneringsurgentieToelichting.TabIndex = 75
        Me.btnStandaardtekstenBronSaneringsurgentieToelichting.Text = ">"
        Me.btnStandaardtekstenBronSaneringsurgentieToelichting.UseVisualStyleBackColor = True
        '
        'pnlRisicoklasseBinnenBuitensanering
        '
        Me.pnlRisicoklasseBinnenBuitensanering.AutoSize = True
        Me.pnlRisicoklasseBinnenBuitensanering.Controls.Add(Me.optRisicoBuitensanering)
        Me.pnlRisicoklasseBinnenBuitensanering.Controls.Add(Me.optRisicoBinnensanering)
        Me.pnlRisicoklasseBinnenBuitensanering.Location = New System.Drawing.Point(228, 44)
        Me.pnlRisicoklasseBinnenBuitensanering.Name = "pnlRisicoklasseBinnenBuitensanering"
        Me.pnlRisicoklasseBinnenBuitensanering.Size = New System.Drawing.Size(340, 29)
        Me.pnlRisicoklasseBinnenBuitensanering.TabIndex = 55
        '
        'optRisicoBuitensanering
        '
        Me.optRisicoBuitensanering.AutoCheck = False
        Me.optRisicoBuitensanering.AutoSize = True
        Me.optRisicoBuitensanering.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRisicoBuitensanering.Location = New System.Drawing.Point(158, 0)
        Me.optRisicoBuitensanering.Name = "optRisicoBuitensanering"
        Me.optRisicoBuitensanering.Size = New System.Drawing.Size(148, 26)
        Me.optRisicoBuitensanering.TabIndex = 56
        Me.optRisicoBuitensanering.TabStop = True
        Me.optRisicoBuitensanering.Text = "Buitensanering"
        Me.optRisicoBuitensanering.UseVisualStyleBackColor = True
        '
        'optRisicoBinnensanering
        '
        Me.optRisicoBinnensanering.AutoCheck = False
        Me.optRisicoBinnensanering.AutoSize = True
        Me.optRisicoBinnensanering.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRisicoBinnensanering.Location = New System.Drawing.Point(0, 0)
        Me.optRisicoBinnensanering.Name = "optRisicoBinnensanering"
        Me.optRisicoBinnensanering.Size = New System.Drawing.Size(153, 26)
        Me.optRisicoBinnensanering.TabIndex = 55
        Me.optRisicoBinnensanering.TabStop = True
        Me.optRisicoBinnensanering.Text = "Binnensanering"
        Me.optRisicoBinnensanering.UseVisualStyleBackColor = True
        '
        'lblBronVelsaviaHoudend
        '
        Me.lblBronVelsaviaHoudend.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronVelsaviaHoudend.Location = New System.Drawing.Point(7, 10)
        Me.lblBronVelsaviaHoudend.Name = "lblBronVelsaviaHoudend"
        Me.lblBronVelsaviaHoudend.Size = New System.Drawing.Size(201, 30)
        Me.lblBronVelsaviaHoudend.TabIndex = 51
        Me.lblBronVelsaviaHoudend.Text = "Asbesthoudend:"
        '
        'lblAanpakVervolg
        '
        Me.lblAanpakVervolg.AutoSize = True
        Me.lblAanpakVervolg.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAanpakVervolg.Location = New System.Drawing.Point(7, 155)
        Me.lblAanpakVervolg.Name = "lblAanpakVervolg"
        Me.lblAanpakVervolg.Size = New System.Drawing.Size(139, 22)
        Me.lblAanpakVervolg.TabIndex = 70
        Me.lblAanpakVervolg.Text = "Aanpak vervolg:"
        '
        'lblBronRisicoKlasse
        '
        Me.lblBronRisicoKlasse.AutoSize = True
        Me.lblBronRisicoKlasse.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronRisicoKlasse.Location = New System.Drawing.Point(466, 84)
        Me.lblBronRisicoKlasse.Name = "lblBronRisicoKlasse"
        Me.lblBronRisicoKlasse.Size = New System.Drawing.Size(115, 22)
        Me.lblBronRisicoKlasse.TabIndex = 61
        Me.lblBronRisicoKlasse.Text = "Risicoklasse:"
        '
        'cmbAanpakVervolg
        '
        Me.cmbAanpakVervolg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAanpakVervolg.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAanpakVervolg.FormattingEnabled = True
        Me.cmbAanpakVervolg.Location = New System.Drawing.Point(228, 153)
        Me.cmbAanpakVervolg.Name = "cmbAanpakVervolg"
        Me.cmbAanpakVervolg.Size = New System.Drawing.Size(505, 28)
        Me.cmbAanpakVervolg.TabIndex = 71
        '
        'cmbBronVerwijdermethode
        '
        Me.cmbBronVerwijdermethode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBronVerwijdermethode.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBronVerwijdermethode.FormattingEnabled = True
        Me.cmbBronVerwijdermethode.Location = New System.Drawing.Point(228, 82)
        Me.cmbBronVerwijdermethode.Name = "cmbBronVerwijdermethode"
        Me.cmbBronVerwijdermethode.Size = New System.Drawing.Size(505, 28)
        Me.cmbBronVerwijdermethode.TabIndex = 60
        '
        'lblBronVerwijdermethode
        '
        Me.lblBronVerwijdermethode.AutoSize = True
        Me.lblBronVerwijdermethode.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronVerwijdermethode.Location = New System.Drawing.Point(7, 84)
        Me.lblBronVerwijdermethode.Name = "lblBronVerwijdermethode"
        Me.lblBronVerwijdermethode.Size = New System.Drawing.Size(159, 22)
        Me.lblBronVerwijdermethode.TabIndex = 60
        Me.lblBronVerwijdermethode.Text = "Verwijdermethode:"
        '
        'lblBronSaneringsurgentie
        '
        Me.lblBronSaneringsurgentie.AutoSize = True
        Me.lblBronSaneringsurgentie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronSaneringsurgentie.Location = New System.Drawing.Point(7, 190)
        Me.lblBronSaneringsurgentie.Name = "lblBronSaneringsurgentie"
        Me.lblBronSaneringsurgentie.Size = New System.Drawing.Size(161, 22)
        Me.lblBronSaneringsurgentie.TabIndex = 73
        Me.lblBronSaneringsurgentie.Text = "Saneringsurgentie:"
        '
        'txtBronSaneringsurgentieToelichting
        '
        Me.txtBronSaneringsurgentieToelichting.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBronSaneringsurgentieToelichting.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBronSaneringsurgentieToelichting.Location = New System.Drawing.Point(228, 223)
        Me.txtBronSaneringsurgentieToelichting.Multiline = True
        Me.txtBronSaneringsurgentieToelichting.Name = "txtBronSaneringsurgentieToelichting"
        Me.txtBronSaneringsurgentieToelichting.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBronSaneringsurgentieToelichting.Size = New System.Drawing.Size(505, 75)
        Me.txtBronSaneringsurgentieToelichting.TabIndex = 74
        '
        'cmbBronSaneringsurgentie
        '
        Me.cmbBronSaneringsurgentie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBronSaneringsurgentie.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBronSaneringsurgentie.FormattingEnabled = True
        Me.cmbBronSaneringsurgentie.Location = New System.Drawing.Point(228, 188)
        Me.cmbBronSaneringsurgentie.Name = "cmbBronSaneringsurgentie"
        Me.cmbBronSaneringsurgentie.Size = New System.Drawing.Size(505, 28)
        Me.cmbBronSaneringsurgentie.TabIndex = 73
        '
        'lblBronSaneringsurgentieToelichting
        '
        Me.lblBronSaneringsurgentieToelichting.AutoSize = True
        Me.lblBronSaneringsurgentieToelichting.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBronSaneringsurgentieToelichting.Location = New System.Drawing.Point(7, 225)
        Me.lblBronSaneringsurgentieToelichting.Name = "lblBronSaneringsurgentieToelichting"
        Me.lblBronSaneringsurgentieToelichting.Size = New System.Drawing.Size(173, 22)
        Me.lblBronSaneringsurgentieToelichting.TabIndex = 74
        Me.lblBronSaneringsurgentieToelichting.Text = "Toelichting urgentie:"
        '
        'tabpageBronEindcontroleOpname
        '
        Me.tabpageBronEindcontroleOpname.Controls.Add(Me.lblECOpname7)
        Me.tabpageBronEindcontroleOpname.Controls.Add(Me.pnlECOpname7)
        Me.tabpageBronEindcontroleOpname.Controls.Add(Me.lblECOpname6)
        Me.tabpageBronEindcontroleOpname.Controls.Add(Me.lblECOpname5)
        Me.tabpageBronEindcontroleOpname.Controls.Add(Me.pnlECOpname6)
        Me.tabpageBronEindcontroleOpname.Controls.Add(Me.lblECOpname4)
        Me.tabpageBronEindcontroleOpname.Controls.Add(Me.pnlECOpname5)
        Me.tabpageBronEindcontroleOpname.Controls.Add(Me.lblECOpname3)
        Me.tabpageBronEindcontroleOpname.Controls.Add(Me.pnlECOpname4)
        Me.tabpageBronEindcontroleOpname.Controls.Add(Me.pnlECOpname3)
        Me.tabpageBronEindcontroleOpname.Controls.Add(Me.lblECOpname2)
        Me.tabpageBronEindcontroleOpname.Controls.Add(Me.pnlECOpname2)
        Me.tabpageBronEindcontroleOpname.Controls.Add(Me.lblECOpname1)
        Me.tabpageBronEindcontroleOpname.Controls.Add(Me.pnlECOpname1)
        Me.tabpageBronEindcontroleOpname.Location = New System.Drawing.Point(4, 34)
        Me.tabpageBronEindcontroleOpname.Name = "tabpageBronEindcontroleOpname"
        Me.tabpageBronEindcontroleOpname.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpageBronEindcontroleOpname.Size = New System.Drawing.Size(1367, 732)
        Me.tabpageBronEindcontroleOpname.TabIndex = 6
        Me.tabpageBronEindcontroleOpname.Text = "Visuele inspectie"
        Me.tabpageBronEindcontroleOpname.UseVisualStyleBackColor = True
        '
        'lblECOpname7
        '
        Me.lblECOpname7.AutoSize = True
        Me.lblECOpname7.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECOpname7.Location = New System.Drawing.Point(7, 220)
        Me.lblECOpname7.Name = "lblECOpname7"
        Me.lblECOpname7.Size = New System.Drawing.Size(252, 22)
        Me.lblECOpname7.TabIndex = 70
        Me.lblECOpname7.Text = "Zijn er oppervlakten gefixeerd:"
        '
        'pnlECOpname7
        '
        Me.pnlECOpname7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlECOpname7.BackColor = System.Drawing.Color.Transparent
        Me.pnlECOpname7.Controls.Add(Me.txtECOpname7)
        Me.pnlECOpname7.Controls.Add(Me.optECOpnameNo7)
        Me.pnlECOpname7.Controls.Add(Me.optECOpnameYes7)
        Me.pnlECOpname7.Location = New System.Drawing.Point(261, 220)
        Me.pnlECOpname7.Name = "pnlECOpname7"
        Me.pnlECOpname7.Size = New System.Drawing.Size(1100, 26)
        Me.pnlECOpname7.TabIndex = 71
        '
        'txtECOpname7
        '
        Me.txtECOpname7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECOpname7.Location = New System.Drawing.Point(165, 0)
        Me.txtECOpname7.Name = "txtECOpname7"
        Me.txtECOpname7.Size = New System.Drawing.Size(932, 27)
        Me.txtECOpname7.TabIndex = 74
        '
        'optECOpnameNo7
        '
        Me.optECOpnameNo7.AutoSize = True
        Me.optECOpnameNo7.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECOpnameNo7.Location = New System.Drawing.Point(70, 0)
        Me.optECOpnameNo7.Name = "optECOpnameNo7"
        Me.optECOpnameNo7.Size = New System.Drawing.Size(61, 26)
        Me.optECOpnameNo7.TabIndex = 73
        Me.optECOpnameNo7.Text = "Nee"
        Me.optECOpnameNo7.UseVisualStyleBackColor = True
        '
        'optECOpnameYes7
        '
        Me.optECOpnameYes7.AutoSize = True
        Me.optECOpnameYes7.Checked = True
        Me.optECOpnameYes7.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECOpnameYes7.Location = New System.Drawing.Point(0, 0)
        Me.optECOpnameYes7.Name = "optECOpnameYes7"
        Me.optECOpnameYes7.Size = New System.Drawing.Size(47, 26)
        Me.optECOpnameYes7.TabIndex = 72
        Me.optECOpnameYes7.TabStop = True
        Me.optECOpnameYes7.Text = "Ja"
        Me.optECOpnameYes7.UseVisualStyleBackColor = True
        '
        'lblECOpname6
        '
        Me.lblECOpname6.AutoSize = True
        Me.lblECOpname6.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECOpname6.Location = New System.Drawing.Point(7, 185)
        Me.lblECOpname6.Name = "lblECOpname6"
        Me.lblECOpname6.Size = New System.Drawing.Size(245, 22)
        Me.lblECOpname6.TabIndex = 60
        Me.lblECOpname6.Text = "Verwijderen mater. aanwezig:"
        '
        'lblECOpname5
        '
        Me.lblECOpname5.AutoSize = True
        Me.lblECOpname5.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECOpname5.Location = New System.Drawing.Point(7, 150)
        Me.lblECOpname5.Name = "lblECOpname5"
        Me.lblECOpname5.Size = New System.Drawing.Size(139, 22)
        Me.lblECOpname5.TabIndex = 50
        Me.lblECOpname5.Text = "Is ruimte stofvrij:"
        '
        'pnlECOpname6
        '
        Me.pnlECOpname6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlECOpname6.BackColor = System.Drawing.Color.Transparent
        Me.pnlECOpname6.Controls.Add(Me.txtECOpname6)
        Me.pnlECOpname6.Controls.Add(Me.optECOpnameNo6)
        Me.pnlECOpname6.Controls.Add(Me.optECOpnameYes6)
        Me.pnlECOpname6.Location = New System.Drawing.Point(261, 185)
        Me.pnlECOpname6.Name = "pnlECOpname6"
        Me.pnlECOpname6.Size = New System.Drawing.Size(1100, 26)
        Me.pnlECOpname6.TabIndex = 61
        '
        'txtECOpname6
        '
        Me.txtECOpname6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtECOpname6.Location = New System.Drawing.Point(165, 0)
        Me.txtECOpname6.Name = "txtECOpname6"
        Me.txtECOpname6.Size = New System.Drawing.Size(932, 27)
        Me.txtECOpname6.TabIndex = 64
        '
        'optECOpnameNo6
        '
        Me.optECOpnameNo6.AutoSize = True
        Me.optECOpnameNo6.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECOpnameNo6.Location = New System.Drawing.Point(70, 0)
        Me.optECOpnameNo6.Name = "optECOpnameNo6"
        Me.optECOpnameNo6.Size = New System.Drawing.Size(61, 26)
        Me.optECOpnameNo6.TabIndex = 63
        Me.optECOpnameNo6.Text = "Nee"
        Me.optECOpnameNo6.UseVisualStyleBackColor = True
        '
        'optECOpnameYes6
        '
        Me.optECOpnameYes6.AutoSize = True
        Me.optECOpnameYes6.Checked = True
        Me.optECOpnameYes6.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optECOpnameYes6.Location = New System.Drawing.Point(0, 0)
        Me.optECOpnameYes6.Name = "optECOpnameYes6"
        Me.optECOpnameYes6.Size = New System.Drawing.Size(47, 26)
        Me.optECOpnameYes6.TabIndex = 62
        Me.optECOpnameYes6.TabStop = True
        Me.optECOpnameYes6.Text = "Ja"
        Me.optECOpnameYes6.UseVisualStyleBackColor = True
        '
        'lblECOpname4
        '
        Me.lblECOpname4.AutoSize = True
        Me.lblECOpname4.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub
End Class

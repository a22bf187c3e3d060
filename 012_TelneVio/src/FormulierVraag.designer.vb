<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormulierVraag
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormulierVraag))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.tmrSuspend = New System.Windows.Forms.Timer(Me.components)
        Me.lblAntwoord = New System.Windows.Forms.Label()
        Me.txtAntwoord = New System.Windows.Forms.TextBox()
        Me.lblVraag = New System.Windows.Forms.Label()
        Me.lblVraagTekst = New System.Windows.Forms.Label()
        Me.lblAanvullendOnderzoek = New System.Windows.Forms.Label()
        Me.pnlBronInspecteerbaar = New System.Windows.Forms.Panel()
        Me.optAanvullendOnderzoekNee = New System.Windows.Forms.RadioButton()
        Me.optAanvullendOnderzoekJa = New System.Windows.Forms.RadioButton()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.lstAntwoorden = New System.Windows.Forms.ListBox()
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.lblAanwezigJaNee = New System.Windows.Forms.Label()
        Me.pnlAanwezigJaNee = New System.Windows.Forms.Panel()
        Me.optAanwezigNee = New System.Windows.Forms.RadioButton()
        Me.optAanwezigJa = New System.Windows.Forms.RadioButton()
        Me.lstKomtVoorIn = New System.Windows.Forms.ListBox()
        Me.lblKomtVoorIn = New System.Windows.Forms.Label()
        Me.txtKomtVoorIn = New System.Windows.Forms.TextBox()
        Me.lblOpmerking = New System.Windows.Forms.Label()
        Me.txtOpmerking = New System.Windows.Forms.TextBox()
        Me.lblToelichting = New System.Windows.Forms.Label()
        Me.txtToelichting = New System.Windows.Forms.TextBox()
        Me.btnStandaardTekstenToelichting = New System.Windows.Forms.Button()
        Me.btnStandaardTekstenOpmerking = New System.Windows.Forms.Button()
        Me.lblToelichtingExtensieStandaardteksten = New System.Windows.Forms.Label()
        Me.lblOpmerkingExtensieStandaardteksten = New System.Windows.Forms.Label()
        Me.btnInformatieTonenToelichting = New System.Windows.Forms.Button()
        Me.lblToelichtingInformatie = New System.Windows.Forms.Label()
        Me.lblOpmerkingInformatie = New System.Windows.Forms.Label()
        Me.btnInformatieTonenOpmerking = New System.Windows.Forms.Button()
        Me.optAanwezigNVT = New System.Windows.Forms.RadioButton()
        Me.pnlBronInspecteerbaar.SuspendLayout()
        Me.pnlAanwezigJaNee.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(195, 606)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(129, 39)
        Me.btnOK.TabIndex = 26
        Me.btnOK.Text = "OK"
        '
        'lblAntwoord
        '
        Me.lblAntwoord.AutoSize = True
        Me.lblAntwoord.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAntwoord.Location = New System.Drawing.Point(7, 255)
        Me.lblAntwoord.Name = "lblAntwoord"
        Me.lblAntwoord.Size = New System.Drawing.Size(75, 18)
        Me.lblAntwoord.TabIndex = 9
        Me.lblAntwoord.Text = "Antwoord:"
        '
        'txtAntwoord
        '
        Me.txtAntwoord.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAntwoord.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAntwoord.Location = New System.Drawing.Point(208, 251)
        Me.txtAntwoord.Multiline = True
        Me.txtAntwoord.Name = "txtAntwoord"
        Me.txtAntwoord.Size = New System.Drawing.Size(477, 50)
        Me.txtAntwoord.TabIndex = 1
        '
        'lblVraag
        '
        Me.lblVraag.AutoSize = True
        Me.lblVraag.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVraag.Location = New System.Drawing.Point(7, 10)
        Me.lblVraag.Name = "lblVraag"
        Me.lblVraag.Size = New System.Drawing.Size(50, 18)
        Me.lblVraag.TabIndex = 7
        Me.lblVraag.Text = "Vraag:"
        '
        'lblVraagTekst
        '
        Me.lblVraagTekst.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVraagTekst.Location = New System.Drawing.Point(205, 8)
        Me.lblVraagTekst.Name = "lblVraagTekst"
        Me.lblVraagTekst.Size = New System.Drawing.Size(477, 46)
        Me.lblVraagTekst.TabIndex = 8
        Me.lblVraagTekst.Text = "Titel: kasjdhka sjagsdj gajhsdg jahgsdj jahsdg jahsgd jahsgd jahsdg jahs djhasdg j" & _
            ""
        '
        'lblAanvullendOnderzoek
        '
        Me.lblAanvullendOnderzoek.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAanvullendOnderzoek.Location = New System.Drawing.Point(7, 413)
        Me.lblAanvullendOnderzoek.Name = "lblAanvullendOnderzoek"
        Me.lblAanvullendOnderzoek.Size = New System.Drawing.Size(197, 26)
        Me.lblAanvullendOnderzoek.TabIndex = 12
        Me.lblAanvullendOnderzoek.Text = "Aanvullend onderzoek:"
        '
        'pnlBronInspecteerbaar
        '
        Me.pnlBronInspecteerbaar.Controls.Add(Me.optAanvullendOnderzoekNee)
        Me.pnlBronInspecteerbaar.Controls.Add(Me.optAanvullendOnderzoekJa)
        Me.pnlBronInspecteerbaar.Location = New System.Drawing.Point(208, 411)
        Me.pnlBronInspecteerbaar.Name = "pnlBronInspecteerbaar"
        Me.pnlBronInspecteerbaar.Size = New System.Drawing.Size(259, 28)
        Me.pnlBronInspecteerbaar.TabIndex = 39
        '
        'optAanvullendOnderzoekNee
        '
        Me.optAanvullendOnderzoekNee.AutoSize = True
        Me.optAanvullendOnderzoekNee.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAanvullendOnderzoekNee.Location = New System.Drawing.Point(99, 0)
        Me.optAanvullendOnderzoekNee.Name = "optAanvullendOnderzoekNee"
        Me.optAanvullendOnderzoekNee.Size = New System.Drawing.Size(53, 22)
        Me.optAanvullendOnderzoekNee.TabIndex = 14
        Me.optAanvullendOnderzoekNee.TabStop = True
        Me.optAanvullendOnderzoekNee.Text = "Nee"
        Me.optAanvullendOnderzoekNee.UseVisualStyleBackColor = True
        '
        'optAanvullendOnderzoekJa
        '
        Me.optAanvullendOnderzoekJa.AutoSize = True
        Me.optAanvullendOnderzoekJa.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAanvullendOnderzoekJa.Location = New System.Drawing.Point(0, 0)
        Me.optAanvullendOnderzoekJa.Name = "optAanvullendOnderzoekJa"
        Me.optAanvullendOnderzoekJa.Size = New System.Drawing.Size(42, 22)
        Me.optAanvullendOnderzoekJa.TabIndex = 13
        Me.optAanvullendOnderzoekJa.TabStop = True
        Me.optAanvullendOnderzoekJa.Text = "Ja"
        Me.optAanvullendOnderzoekJa.UseVisualStyleBackColor = True
        '
        'btnQuit
        '
        Me.btnQuit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnQuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuit.Location = New System.Drawing.Point(365, 606)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(129, 39)
        Me.btnQuit.TabIndex = 27
        Me.btnQuit.Text = "Annuleren"
        '
        'lstAntwoorden
        '
        Me.lstAntwoorden.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstAntwoorden.FormattingEnabled = True
        Me.lstAntwoorden.ItemHeight = 18
        Me.lstAntwoorden.Location = New System.Drawing.Point(208, 307)
        Me.lstAntwoorden.Name = "lstAntwoorden"
        Me.lstAntwoorden.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstAntwoorden.Size = New System.Drawing.Size(477, 94)
        Me.lstAntwoorden.TabIndex = 11
        '
        'btnPrev
        '
        Me.btnPrev.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPrev.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrev.Location = New System.Drawing.Point(25, 606)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(129, 39)
        Me.btnPrev.TabIndex = 25
        Me.btnPrev.Text = "Vorige"
        '
        'btnNext
        '
        Me.btnNext.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.Location = New System.Drawing.Point(535, 606)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(129, 39)
        Me.btnNext.TabIndex = 28
        Me.btnNext.Text = "Volgende"
        '
        'lblAanwezigJaNee
        '
        Me.lblAanwezigJaNee.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAanwezigJaNee.Location = New System.Drawing.Point(7, 60)
        Me.lblAanwezigJaNee.Name = "lblAanwezigJaNee"
        Me.lblAanwezigJaNee.Size = New System.Drawing.Size(197, 26)
        Me.lblAanwezigJaNee.TabIndex = 40
        Me.lblAanwezigJaNee.Text = "Aanwezig?:"
        '
        'pnlAanwezigJaNee
        '
        Me.pnlAanwezigJaNee.Controls.Add(Me.optAanwezigNVT)
        Me.pnlAanwezigJaNee.Controls.Add(Me.optAanwezigNee)
        Me.pnlAanwezigJaNee.Controls.Add(Me.optAanwezigJa)
        Me.pnlAanwezigJaNee.Location = New System.Drawing.Point(208, 58)
        Me.pnlAanwezigJaNee.Name = "pnlAanwezigJaNee"
        Me.pnlAanwezigJaNee.Size = New System.Drawing.Size(259, 28)
        Me.pnlAanwezigJaNee.TabIndex = 41
        '
        'optAanwezigNee
        '
        Me.optAanwezigNee.AutoSize = True
        Me.optAanwezigNee.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAanwezigNee.Location = New System.Drawing.Point(99, 0)
        Me.optAanwezigNee.Name = "optAanwezigNee"
        Me.optAanwezigNee.Size = New System.Drawing.Size(53, 22)
        Me.optAanwezigNee.TabIndex = 14
        Me.optAanwezigNee.TabStop = True
        Me.optAanwezigNee.Text = "Nee"
        Me.optAanwezigNee.UseVisualStyleBackColor = True
        '
        'optAanwezigJa
        '
        Me.optAanwezigJa.AutoSize = True
        Me.optAanwezigJa.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAanwezigJa.Location = New System.Drawing.Point(0, 0)
        Me.optAanwezigJa.Name = "optAanwezigJa"
        Me.optAanwezigJa.Size = New System.Drawing.Size(42, 22)
        Me.optAanwezigJa.TabIndex = 13
        Me.optAanwezigJa.TabStop = True
        Me.optAanwezigJa.Text = "Ja"
        Me.optAanwezigJa.UseVisualStyleBackColor = True
        '
        'lstKomtVoorIn
        '
        Me.lstKomtVoorIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstKomtVoorIn.FormattingEnabled = True
        Me.lstKomtVoorIn.ItemHeight = 18
        Me.lstKomtVoorIn.Location = New System.Drawing.Point(208, 148)
        Me.lstKomtVoorIn.Name = "lstKomtVoorIn"
        Me.lstKomtVoorIn.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstKomtVoorIn.Size = New System.Drawing.Size(477, 94)
        Me.lstKomtVoorIn.TabIndex = 44
        '
        'lblKomtVoorIn
        '
        Me.lblKomtVoorIn.AutoSize = True
        Me.lblKomtVoorIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKomtVoorIn.Location = New System.Drawing.Point(7, 95)
        Me.lblKomtVoorIn.Name = "lblKomtVoorIn"
        Me.lblKomtVoorIn.Size = New System.Drawing.Size(97, 18)
        Me.lblKomtVoorIn.TabIndex = 43
        Me.lblKomtVoorIn.Text = "Komt voor in:"
        '
        'txtKomtVoorIn
        '
        Me.txtKomtVoorIn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtKomtVoorIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKomtVoorIn.Location = New System.Drawing.Point(208, 93)
        Me.txtKomtVoorIn.Multiline = True
        Me.txtKomtVoorIn.Name = "txtKomtVoorIn"
        Me.txtKomtVoorIn.Size = New System.Drawing.Size(477, 49)
        Me.txtKomtVoorIn.TabIndex = 42
        '
        'lblOpmerking
        '
        Me.lblOpmerking.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpmerking.Location = New System.Drawing.Point(7, 534)
        Me.lblOpmerking.Name = "lblOpmerking"
        Me.lblOpmerking.Size = New System.Drawing.Size(195, 59)
        Me.lblOpmerking.TabIndex = 20
        Me.lblOpmerking.Text = "Opmerking:"
        '
        'txtOpmerking
        '
        Me.txtOpmerking.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOpmerking.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOpmerking.Location = New System.Drawing.Point(208, 530)
        Me.txtOpmerking.Multiline = True
        Me.txtOpmerking.Name = "txtOpmerking"
        Me.txtOpmerking.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOpmerking.Size = New System.Drawing.Size(477, 70)
        Me.txtOpmerking.TabIndex = 20
        '
        'lblToelichting
        '
        Me.lblToelichting.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToelichting.Location = New System.Drawing.Point(7, 449)
        Me.lblToelichting.Name = "lblToelichting"
        Me.lblToelichting.Size = New System.Drawing.Size(195, 59)
        Me.lblToelichting.TabIndex = 16
        Me.lblToelichting.Text = "Toelichting:"
        '
        'txtToelichting
        '
        Me.txtToelichting.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtToelichting.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtToelichting.Location = New System.Drawing.Point(208, 445)
        Me.txtToelichting.Multiline = True
        Me.txtToelichting.Name = "txtToelichting"
        Me.txtToelichting.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtToelichting.Size = New System.Drawing.Size(477, 70)
        Me.txtToelichting.TabIndex = 17
        '
        'btnStandaardTekstenToelichting
        '
        Me.btnStandaardTekstenToelichting.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardTekstenToelichting.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardTekstenToelichting.Location = New System.Drawing.Point(107, 449)
        Me.btnStandaardTekstenToelichting.Name = "btnStandaardTekstenToelichting"
        Me.btnStandaardTekstenToelichting.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardTekstenToelichting.TabIndex = 19
        Me.btnStandaardTekstenToelichting.Text = ">"
        Me.btnStandaardTekstenToelichting.UseVisualStyleBackColor = True
        Me.btnStandaardTekstenToelichting.Visible = False
        '
        'btnStandaardTekstenOpmerking
        '
        Me.btnStandaardTekstenOpmerking.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandaardTekstenOpmerking.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardTekstenOpmerking.Location = New System.Drawing.Point(107, 534)
        Me.btnStandaardTekstenOpmerking.Name = "btnStandaardTekstenOpmerking"
        Me.btnStandaardTekstenOpmerking.Size = New System.Drawing.Size(47, 37)
        Me.btnStandaardTekstenOpmerking.TabIndex = 22
        Me.btnStandaardTekstenOpmerking.Text = ">"
        Me.btnStandaardTekstenOpmerking.UseVisualStyleBackColor = True
        Me.btnStandaardTekstenOpmerking.Visible = False
        '
        'lblToelichtingExtensieStandaardteksten
        '
        Me.lblToelichtingExtensieStandaardteksten.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToelichtingExtensieStandaardteksten.Location = New System.Drawing.Point(82, 475)
        Me.lblToelichtingExtensieStandaardteksten.Name = "lblToelichtingExtensieStandaardteksten"
        Me.lblToelichtingExtensieStandaardteksten.Size = New System.Drawing.Size(87, 33)
        Me.lblToelichtingExtensieStandaardteksten.TabIndex = 45
        Me.lblToelichtingExtensieStandaardteksten.Text = "lblToelichtingExtensieStandaardteksten"
        Me.lblToelichtingExtensieStandaardteksten.Visible = False
        '
        'lblOpmerkingExtensieStandaardteksten
        '
        Me.lblOpmerkingExtensieStandaardteksten.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpmerkingExtensieStandaardteksten.Location = New System.Drawing.Point(22, 560)
        Me.lblOpmerkingExtensieStandaardteksten.Name = "lblOpmerkingExtensieStandaardteksten"
        Me.lblOpmerkingExtensieStandaardteksten.Size = New System.Drawing.Size(87, 33)
        Me.lblOpmerkingExtensieStandaardteksten.TabIndex = 46
        Me.lblOpmerkingExtensieStandaardteksten.Text = "lblOpmerkingExtensieStandaardteksten"
        Me.lblOpmerkingExtensieStandaardteksten.Visible = False
        '
        'btnInformatieTonenToelichting
        '
        Me.btnInformatieTonenToelichting.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInformatieTonenToelichting.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnInformatieTonenToelichting.BackgroundImage = CType(resources.GetObject("btnInformatieTonenToelichting.BackgroundImage"), System.Drawing.Image)
        Me.btnInformatieTonenToelichting.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnInformatieTonenToelichting.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInformatieTonenToelichting.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnInformatieTonenToelichting.Location = New System.Drawing.Point(85, 449)
        Me.btnInformatieTonenToelichting.Name = "btnInformatieTonenToelichting"
        Me.btnInformatieTonenToelichting.Size = New System.Drawing.Size(30, 30)
        Me.btnInformatieTonenToelichting.TabIndex = 18
        Me.btnInformatieTonenToelichting.UseVisualStyleBackColor = True
        Me.btnInformatieTonenToelichting.Visible = False
        '
        'lblToelichtingInformatie
        '
        Me.lblToelichtingInformatie.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToelichtingInformatie.Location = New System.Drawing.Point(17, 475)
        Me.lblToelichtingInformatie.Name = "lblToelichtingInformatie"
        Me.lblToelichtingInformatie.Size = New System.Drawing.Size(59, 33)
        Me.lblToelichtingInformatie.TabIndex = 48
        Me.lblToelichtingInformatie.Text = "Label1"
        Me.lblToelichtingInformatie.Visible = False
        '
        'lblOpmerkingInformatie
        '
        Me.lblOpmerkingInformatie.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpmerkingInformatie.Location = New System.Drawing.Point(11, 567)
        Me.lblOpmerkingInformatie.Name = "lblOpmerkingInformatie"
        Me.lblOpmerkingInformatie.Size = New System.Drawing.Size(59, 33)
        Me.lblOpmerkingInformatie.TabIndex = 50
        Me.lblOpmerkingInformatie.Text = "Label1"
        Me.lblOpmerkingInformatie.Visible = False
        '
        'btnInformatieTonenOpmerking
        '
        Me.btnInformatieTonenOpmerking.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInformatieTonenOpmerking.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnInformatieTonenOpmerking.BackgroundImage = CType(resources.GetObject("btnInformatieTonenOpmerking.BackgroundImage"), System.Drawing.Image)
        Me.btnInformatieTonenOpmerking.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnInformatieTonenOpmerking.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInformatieTonenOpmerking.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnInformatieTonenOpmerking.Location = New System.Drawing.Point(79, 541)
        Me.btnInformatieTonenOpmerking.Name = "btnInformatieTonenOpmerking"
        Me.btnInformatieTonenOpmerking.Size = New System.Drawing.Size(30, 30)
        Me.btnInformatieTonenOpmerking.TabIndex = 21
        Me.btnInformatieTonenOpmerking.UseVisualStyleBackColor = True
        Me.btnInformatieTonenOpmerking.Visible = False
        '
        'optAanwezigNVT
        '
        Me.optAanwezigNVT.AutoSize = True
        Me.optAanwezigNVT.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAanwezigNVT.Location = New System.Drawing.Point(198, 0)
        Me.optAanwezigNVT.Name = "optAanwezigNVT"
        Me.optAanwezigNVT.Size = New System.Drawing.Size(60, 22)
        Me.optAanwezigNVT.TabIndex = 15
        Me.optAanwezigNVT.TabStop = True
        Me.optAanwezigNVT.Text = "N.v.t."
        Me.optAanwezigNVT.UseVisualStyleBackColor = True
        '
        'FormulierVraag
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(694, 649)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblOpmerkingInformatie)
        Me.Controls.Add(Me.btnInformatieTonenOpmerking)
        Me.Controls.Add(Me.lblToelichtingInformatie)
        Me.Controls.Add(Me.btnInformatieTonenToelichting)
        Me.Controls.Add(Me.lblOpmerkingExtensieStandaardteksten)
        Me.Controls.Add(Me.lblToelichtingExtensieStandaardteksten)
        Me.Controls.Add(Me.btnStandaardTekstenOpmerking)
        Me.Controls.Add(Me.btnStandaardTekstenToelichting)
        Me.Controls.Add(Me.lblToelichting)
        Me.Controls.Add(Me.txtToelichting)
        Me.Controls.Add(Me.lblOpmerking)
        Me.Controls.Add(Me.txtOpmerking)
        Me.Controls.Add(Me.lstKomtVoorIn)
        Me.Controls.Add(Me.lblKomtVoorIn)
        Me.Controls.Add(Me.txtKomtVoorIn)
        Me.Controls.Add(Me.lblAanwezigJaNee)
        Me.Controls.Add(Me.pnlAanwezigJaNee)
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.lstAntwoorden)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.lblAanvullendOnderzoek)
        Me.Controls.Add(Me.pnlBronInspecteerbaar)
        Me.Controls.Add(Me.lblVraagTekst)
        Me.Controls.Add(Me.lblVraag)
        Me.Controls.Add(Me.lblAntwoord)
        Me.Controls.Add(Me.txtAntwoord)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormulierVraag"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Maak nieuw bron aan"
        Me.pnlBronInspecteerbaar.ResumeLayout(False)
        Me.pnlBronInspecteerbaar.PerformLayout()
        Me.pnlAanwezigJaNee.ResumeLayout(False)
        Me.pnlAanwezigJaNee.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents tmrSuspend As System.Windows.Forms.Timer
    Friend WithEvents lblAntwoord As System.Windows.Forms.Label
    Friend WithEvents txtAntwoord As System.Windows.Forms.TextBox
    Friend WithEvents lblVraag As System.Windows.Forms.Label
    Friend WithEvents lblVraagTekst As System.Windows.Forms.Label
    Friend WithEvents lblAanvullendOnderzoek As System.Windows.Forms.Label
    Friend WithEvents pnlBronInspecteerbaar As System.Windows.Forms.Panel
    Friend WithEvents optAanvullendOnderzoekNee As System.Windows.Forms.RadioButton
    Friend WithEvents optAanvullendOnderzoekJa As System.Windows.Forms.RadioButton
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents lstAntwoorden As System.Windows.Forms.ListBox
    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents lblAanwezigJaNee As System.Windows.Forms.Label
    Friend WithEvents pnlAanwezigJaNee As System.Windows.Forms.Panel
    Friend WithEvents optAanwezigNee As System.Windows.Forms.RadioButton
    Friend WithEvents optAanwezigJa As System.Windows.Forms.RadioButton
    Friend WithEvents lstKomtVoorIn As System.Windows.Forms.ListBox
    Friend WithEvents lblKomtVoorIn As System.Windows.Forms.Label
    Friend WithEvents txtKomtVoorIn As System.Windows.Forms.TextBox
    Friend WithEvents lblOpmerking As System.Windows.Forms.Label
    Friend WithEvents txtOpmerking As System.Windows.Forms.TextBox
    Friend WithEvents lblToelichting As System.Windows.Forms.Label
    Friend WithEvents txtToelichting As System.Windows.Forms.TextBox
    Friend WithEvents btnStandaardTekstenToelichting As System.Windows.Forms.Button
    Friend WithEvents btnStandaardTekstenOpmerking As System.Windows.Forms.Button
    Friend WithEvents lblToelichtingExtensieStandaardteksten As System.Windows.Forms.Label
    Friend WithEvents lblOpmerkingExtensieStandaardteksten As System.Windows.Forms.Label
    Friend WithEvents btnInformatieTonenToelichting As System.Windows.Forms.Button
    Friend WithEvents lblToelichtingInformatie As System.Windows.Forms.Label
    Friend WithEvents lblOpmerkingInformatie As System.Windows.Forms.Label
    Friend WithEvents btnInformatieTonenOpmerking As System.Windows.Forms.Button
    Friend WithEvents optAanwezigNVT As System.Windows.Forms.RadioButton
End Class

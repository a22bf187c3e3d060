Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KisModify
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

    Friend WithEvents InitialenLabel As System.Windows.Forms.Label
    Friend WithEvents AchternaamLabel As System.Windows.Forms.Label
    Friend WithEvents GeslachtLabel As System.Windows.Forms.Label
    Friend WithEvents AfdelingLabel As System.Windows.Forms.Label
    Friend WithEvents Telefoon_ContLabel As System.Windows.Forms.Label
    Friend WithEvents Email_ContLabel As System.Windows.Forms.Label
    Friend WithEvents lblLogo As System.Windows.Forms.Label
    Friend WithEvents RelatiesBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents BedrijfTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CrediteurnummerTextBox As System.Windows.Forms.TextBox
    Friend WithEvents KlantnummerTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Correspondentie_adresTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PostcodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PlaatsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Telefoon_BedrijfTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Fax_BedrijfTextBox As System.Windows.Forms.TextBox
    Friend WithEvents LandTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RechtspersoonTextBox As System.Windows.Forms.TextBox
    Friend WithEvents InitialenTextBox As System.Windows.Forms.TextBox
    Friend WithEvents VoorvoegselTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AchternaamTextBox As System.Windows.Forms.TextBox
    Friend WithEvents GeslachtComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents AfdelingTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Email_bedrijfTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Bezoek_AdresTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Bezoek_PostcodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Bezoek_PlaatsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Type_BedrijfTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Telefoon_ContTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Email_ContTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents btnLogoSelect As Button
    Friend WithEvents btnLogoDelete As Button
    Friend WithEvents picLogo As PictureBox
    Friend WithEvents lblLogoGeselecteerdItem As Label


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim BedrijfLabel As System.Windows.Forms.Label
        Dim CrediteurnummerLabel As System.Windows.Forms.Label
        Dim KlantnummerLabel As System.Windows.Forms.Label
        Dim Correspondentie_adresLabel As System.Windows.Forms.Label
        Dim PostcodeLabel As System.Windows.Forms.Label
        Dim Telefoon_BedrijfLabel As System.Windows.Forms.Label
        Dim Fax_BedrijfLabel As System.Windows.Forms.Label
        Dim LandLabel As System.Windows.Forms.Label
        Dim RechtspersoonLabel As System.Windows.Forms.Label
        Dim Email_bedrijfLabel As System.Windows.Forms.Label
        Dim Bezoek_AdresLabel As System.Windows.Forms.Label
        Dim Bezoek_PostcodeLabel As System.Windows.Forms.Label
        Dim Type_BedrijfLabel As System.Windows.Forms.Label
        Me.components = New System.ComponentModel.Container()
        Me.InitialenLabel = New System.Windows.Forms.Label()
        Me.AchternaamLabel = New System.Windows.Forms.Label()
        Me.GeslachtLabel = New System.Windows.Forms.Label()
        Me.AfdelingLabel = New System.Windows.Forms.Label()
        Me.Telefoon_ContLabel = New System.Windows.Forms.Label()
        Me.Email_ContLabel = New System.Windows.Forms.Label()
        Me.lblLogo = New System.Windows.Forms.Label()
        Me.RelatiesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BedrijfTextBox = New System.Windows.Forms.TextBox()
        Me.CrediteurnummerTextBox = New System.Windows.Forms.TextBox()
        Me.KlantnummerTextBox = New System.Windows.Forms.TextBox()
        Me.Correspondentie_adresTextBox = New System.Windows.Forms.TextBox()
        Me.PostcodeTextBox = New System.Windows.Forms.TextBox()
        Me.PlaatsTextBox = New System.Windows.Forms.TextBox()
        Me.Telefoon_BedrijfTextBox = New System.Windows.Forms.TextBox()
        Me.Fax_BedrijfTextBox = New System.Windows.Forms.TextBox()
        Me.LandTextBox = New System.Windows.Forms.TextBox()
        Me.RechtspersoonTextBox = New System.Windows.Forms.TextBox()
        Me.InitialenTextBox = New System.Windows.Forms.TextBox()
        Me.VoorvoegselTextBox = New System.Windows.Forms.TextBox()
        Me.AchternaamTextBox = New System.Windows.Forms.TextBox()
        Me.GeslachtComboBox = New System.Windows.Forms.ComboBox()
        Me.AfdelingTextBox = New System.Windows.Forms.TextBox()
        Me.Email_bedrijfTextBox = New System.Windows.Forms.TextBox()
        Me.Bezoek_AdresTextBox = New System.Windows.Forms.TextBox()
        Me.Bezoek_PostcodeTextBox = New System.Windows.Forms.TextBox()
        Me.Bezoek_PlaatsTextBox = New System.Windows.Forms.TextBox()
        Me.Type_BedrijfTextBox = New System.Windows.Forms.TextBox()
        Me.Telefoon_ContTextBox = New System.Windows.Forms.TextBox()
        Me.Email_ContTextBox = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.btnLogoSelect = New System.Windows.Forms.Button()
        Me.btnLogoDelete = New System.Windows.Forms.Button()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.lblLogoGeselecteerdItem = New System.Windows.Forms.Label()
        BedrijfLabel = New System.Windows.Forms.Label()
        CrediteurnummerLabel = New System.Windows.Forms.Label()
        KlantnummerLabel = New System.Windows.Forms.Label()
        Correspondentie_adresLabel = New System.Windows.Forms.Label()
        PostcodeLabel = New System.Windows.Forms.Label()
        Telefoon_BedrijfLabel = New System.Windows.Forms.Label()
        Fax_BedrijfLabel = New System.Windows.Forms.Label()
        LandLabel = New System.Windows.Forms.Label()
        RechtspersoonLabel = New System.Windows.Forms.Label()
        Email_bedrijfLabel = New System.Windows.Forms.Label()
        Bezoek_AdresLabel = New System.Windows.Forms.Label()
        Bezoek_PostcodeLabel = New System.Windows.Forms.Label()
        Type_BedrijfLabel = New System.Windows.Forms.Label()
        CType(Me.RelatiesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BedrijfLabel
        '
        BedrijfLabel.AutoSize = True
        BedrijfLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        BedrijfLabel.Location = New System.Drawing.Point(11, 50)
        BedrijfLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        BedrijfLabel.Name = "BedrijfLabel"
        BedrijfLabel.Size = New System.Drawing.Size(58, 20)
        BedrijfLabel.TabIndex = 4
        BedrijfLabel.Text = "Bedrijf:"
        '
        'CrediteurnummerLabel
        '
        CrediteurnummerLabel.AutoSize = True
        CrediteurnummerLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CrediteurnummerLabel.Location = New System.Drawing.Point(365, 20)
        CrediteurnummerLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        CrediteurnummerLabel.Name = "CrediteurnummerLabel"
        CrediteurnummerLabel.Size = New System.Drawing.Size(136, 20)
        CrediteurnummerLabel.TabIndex = 2
        CrediteurnummerLabel.Text = "Crediteurnummer:"
        '
        'KlantnummerLabel
        '
        KlantnummerLabel.AutoSize = True
        KlantnummerLabel.Location = New System.Drawing.Point(11, 20)
        KlantnummerLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        KlantnummerLabel.Name = "KlantnummerLabel"
        KlantnummerLabel.Size = New System.Drawing.Size(107, 20)
        KlantnummerLabel.TabIndex = 1
        KlantnummerLabel.Text = "Klantnummer:"
        '
        'Correspondentie_adresLabel
        '
        Correspondentie_adresLabel.AutoSize = True
        Correspondentie_adresLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Correspondentie_adresLabel.Location = New System.Drawing.Point(11, 80)
        Correspondentie_adresLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Correspondentie_adresLabel.Name = "Correspondentie_adresLabel"
        Correspondentie_adresLabel.Size = New System.Drawing.Size(175, 20)
        Correspondentie_adresLabel.TabIndex = 6
        Correspondentie_adresLabel.Text = "Correspondentie adres:"
        '
        'PostcodeLabel
        '
        PostcodeLabel.AutoSize = True
        PostcodeLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        PostcodeLabel.Location = New System.Drawing.Point(11, 110)
        PostcodeLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        PostcodeLabel.Name = "PostcodeLabel"
        PostcodeLabel.Size = New System.Drawing.Size(149, 20)
        PostcodeLabel.TabIndex = 8
        PostcodeLabel.Text = "Postcode en plaats:"
        '
        'Telefoon_BedrijfLabel
        '
        Telefoon_BedrijfLabel.AutoSize = True
        Telefoon_BedrijfLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Telefoon_BedrijfLabel.Location = New System.Drawing.Point(11, 170)
        Telefoon_BedrijfLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Telefoon_BedrijfLabel.Name = "Telefoon_BedrijfLabel"
        Telefoon_BedrijfLabel.Size = New System.Drawing.Size(124, 20)
        Telefoon_BedrijfLabel.TabIndex = 13
        Telefoon_BedrijfLabel.Text = "Telefoon Bedrijf:"
        '
        'Fax_BedrijfLabel
        '
        Fax_BedrijfLabel.AutoSize = True
        Fax_BedrijfLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Fax_BedrijfLabel.Location = New System.Drawing.Point(376, 170)
        Fax_BedrijfLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Fax_BedrijfLabel.Name = "Fax_BedrijfLabel"
        Fax_BedrijfLabel.Size = New System.Drawing.Size(88, 20)
        Fax_BedrijfLabel.TabIndex = 15
        Fax_BedrijfLabel.Text = "Fax Bedrijf:"
        '
        'LandLabel
        '
        LandLabel.AutoSize = True
        LandLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        LandLabel.Location = New System.Drawing.Point(11, 290)
        LandLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        LandLabel.Name = "LandLabel"
        LandLabel.Size = New System.Drawing.Size(49, 20)
        LandLabel.TabIndex = 26
        LandLabel.Text = "Land:"
        '
        'RechtspersoonLabel
        '
        RechtspersoonLabel.AutoSize = True
        RechtspersoonLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        RechtspersoonLabel.Location = New System.Drawing.Point(11, 260)
        RechtspersoonLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        RechtspersoonLabel.Name = "RechtspersoonLabel"
        RechtspersoonLabel.Size = New System.Drawing.Size(122, 20)
        RechtspersoonLabel.TabIndex = 22
        RechtspersoonLabel.Text = "Rechtspersoon:"
        '
        'Email_bedrijfLabel
        '
        Email_bedrijfLabel.AutoSize = True
        Email_bedrijfLabel.Location = New System.Drawing.Point(11, 140)
        Email_bedrijfLabel.Name = "Email_bedrijfLabel"
        Email_bedrijfLabel.Size = New System.Drawing.Size(99, 20)
        Email_bedrijfLabel.TabIndex = 11
        Email_bedrijfLabel.Text = "Email bedrijf:"
        '
        'Bezoek_AdresLabel
        '
        Bezoek_AdresLabel.AutoSize = True
        Bezoek_AdresLabel.Location = New System.Drawing.Point(11, 200)
        Bezoek_AdresLabel.Name = "Bezoek_AdresLabel"
        Bezoek_AdresLabel.Size = New System.Drawing.Size(113, 20)
        Bezoek_AdresLabel.TabIndex = 17
        Bezoek_AdresLabel.Text = "Bezoek Adres:"
        '
        'Bezoek_PostcodeLabel
        '
        Bezoek_PostcodeLabel.AutoSize = True
        Bezoek_PostcodeLabel.Location = New System.Drawing.Point(11, 230)
        Bezoek_PostcodeLabel.Name = "Bezoek_PostcodeLabel"
        Bezoek_PostcodeLabel.Size = New System.Drawing.Size(138, 20)
        Bezoek_PostcodeLabel.TabIndex = 19
        Bezoek_PostcodeLabel.Text = "Bezoek Postcode:"
        '
        'Type_BedrijfLabel
        '
        Type_BedrijfLabel.AutoSize = True
        Type_BedrijfLabel.Location = New System.Drawing.Point(376, 260)
        Type_BedrijfLabel.Name = "Type_BedrijfLabel"
        Type_BedrijfLabel.Size = New System.Drawing.Size(96, 20)
        Type_BedrijfLabel.TabIndex = 24
        Type_BedrijfLabel.Text = "Type Bedrijf:"
        '
        'InitialenLabel
        '
        Me.InitialenLabel.AutoSize = True
        Me.InitialenLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InitialenLabel.Location = New System.Drawing.Point(376, 471)
        Me.InitialenLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.InitialenLabel.Name = "InitialenLabel"
        Me.InitialenLabel.Size = New System.Drawing.Size(68, 20)
        Me.InitialenLabel.TabIndex = 32
        Me.InitialenLabel.Text = "Initialen:"
        '
        'AchternaamLabel
        '
        Me.AchternaamLabel.AutoSize = True
        Me.AchternaamLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AchternaamLabel.Location = New System.Drawing.Point(11, 501)
        Me.AchternaamLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.AchternaamLabel.Name = "AchternaamLabel"
        Me.AchternaamLabel.Size = New System.Drawing.Size(192, 20)
        Me.AchternaamLabel.TabIndex = 34
        Me.AchternaamLabel.Text = "Voorvoegsel/Achternaam:"
        '
        'GeslachtLabel
        '
        Me.GeslachtLabel.AutoSize = True
        Me.GeslachtLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GeslachtLabel.Location = New System.Drawing.Point(11, 471)
        Me.GeslachtLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.GeslachtLabel.Name = "GeslachtLabel"
        Me.GeslachtLabel.Size = New System.Drawing.Size(65, 20)
        Me.GeslachtLabel.TabIndex = 30
        Me.GeslachtLabel.Text = "Aanhef:"
        '
        'AfdelingLabel
        '
        Me.AfdelingLabel.AutoSize = True
        Me.AfdelingLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AfdelingLabel.Location = New System.Drawing.Point(376, 561)
        Me.AfdelingLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.AfdelingLabel.Name = "AfdelingLabel"
        Me.AfdelingLabel.Size = New System.Drawing.Size(71, 20)
        Me.AfdelingLabel.TabIndex = 41
        Me.AfdelingLabel.Text = "Afdeling:"
        '
        'Telefoon_ContLabel
        '
        Me.Telefoon_ContLabel.AutoSize = True
        Me.Telefoon_ContLabel.Location = New System.Drawing.Point(11, 561)
        Me.Telefoon_ContLabel.Name = "Telefoon_ContLabel"
        Me.Telefoon_ContLabel.Size = New System.Drawing.Size(113, 20)
        Me.Telefoon_ContLabel.TabIndex = 39
        Me.Telefoon_ContLabel.Text = "Telefoon Cont:"
        '
        'Email_ContLabel
        '
        Me.Email_ContLabel.AutoSize = True
        Me.Email_ContLabel.Location = New System.Drawing.Point(11, 531)
        Me.Email_ContLabel.Name = "Email_ContLabel"
        Me.Email_ContLabel.Size = New System.Drawing.Size(90, 20)
        Me.Email_ContLabel.TabIndex = 37
        Me.Email_ContLabel.Text = "Email Cont:"
        '
        'lblLogo
        '
        Me.lblLogo.AutoSize = True
        Me.lblLogo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLogo.Location = New System.Drawing.Point(11, 320)
        Me.lblLogo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLogo.Name = "lblLogo"
        Me.lblLogo.Size = New System.Drawing.Size(49, 20)
        Me.lblLogo.TabIndex = 27
        Me.lblLogo.Text = "Logo:"
        '
        'RelatiesBindingSource
        '
        '
        'BedrijfTextBox
        '
        Me.BedrijfTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BedrijfTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BedrijfTextBox.Location = New System.Drawing.Point(200, 48)
        Me.BedrijfTextBox.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BedrijfTextBox.Name = "BedrijfTextBox"
        Me.BedrijfTextBox.Size = New System.Drawing.Size(453, 26)
        Me.BedrijfTextBox.TabIndex = 5
        '
        'CrediteurnummerTextBox
        '
        Me.CrediteurnummerTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CrediteurnummerTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CrediteurnummerTextBox.Location = New System.Drawing.Point(505, 18)
        Me.CrediteurnummerTextBox.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CrediteurnummerTextBox.Name = "CrediteurnummerTextBox"
        Me.CrediteurnummerTextBox.Size = New System.Drawing.Size(148, 26)
        Me.CrediteurnummerTextBox.TabIndex = 3
        '
        'KlantnummerTextBox
        '
        Me.KlantnummerTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KlantnummerTextBox.Location = New System.Drawing.Point(200, 18)
        Me.KlantnummerTextBox.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.KlantnummerTextBox.Name = "KlantnummerTextBox"
        Me.KlantnummerTextBox.Size = New System.Drawing.Size(148, 26)
        Me.KlantnummerTextBox.TabIndex = 1
        '
        'Correspondentie_adresTextBox
        '
        Me.Correspondentie_adresTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Correspondentie_adresTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Correspondentie_adresTextBox.Location = New System.Drawing.Point(200, 78)
        Me.Correspondentie_adresTextBox.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Correspondentie_adresTextBox.Name = "Correspondentie_adresTextBox"
        Me.Correspondentie_adresTextBox.Size = New System.Drawing.Size(453, 26)
        Me.Correspondentie_adresTextBox.TabIndex = 7
        '
        'PostcodeTextBox
        '
        Me.PostcodeTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PostcodeTextBox.Location = New System.Drawing.Point(200, 108)
        Me.PostcodeTextBox.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PostcodeTextBox.Name = "PostcodeTextBox"
        Me.PostcodeTextBox.Size = New System.Drawing.Size(148, 26)
        Me.PostcodeTextBox.TabIndex = 9
        '
        'PlaatsTextBox
        '
        Me.PlaatsTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlaatsTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PlaatsTextBox.Location = New System.Drawing.Point(368, 108)
        Me.PlaatsTextBox.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PlaatsTextBox.Name = "PlaatsTextBox"
        Me.PlaatsTextBox.Size = New System.Drawing.Size(285, 26)
        Me.PlaatsTextBox.TabIndex = 10
        '
        'Telefoon_BedrijfTextBox
        '
        Me.Telefoon_BedrijfTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Telefoon_BedrijfTextBox.Location = New System.Drawing.Point(200, 168)
        Me.Telefoon_BedrijfTextBox.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Telefoon_BedrijfTextBox.Name = "Telefoon_BedrijfTextBox"
        Me.Telefoon_BedrijfTextBox.Size = New System.Drawing.Size(148, 26)
        Me.Telefoon_BedrijfTextBox.TabIndex = 14
        '
        'Fax_BedrijfTextBox
        '
        Me.Fax_BedrijfTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Fax_BedrijfTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Fax_BedrijfTextBox.Location = New System.Drawing.Point(505, 168)
        Me.Fax_BedrijfTextBox.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Fax_BedrijfTextBox.Name = "Fax_BedrijfTextBox"
        Me.Fax_BedrijfTextBox.Size = New System.Drawing.Size(148, 26)
        Me.Fax_BedrijfTextBox.TabIndex = 16
        '
        'LandTextBox
        '
        Me.LandTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LandTextBox.Location = New System.Drawing.Point(200, 288)
        Me.LandTextBox.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LandTextBox.Name = "LandTextBox"
        Me.LandTextBox.Size = New System.Drawing.Size(148, 26)
        Me.LandTextBox.TabIndex = 26
        '
        'RechtspersoonTextBox
        '
        Me.RechtspersoonTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RechtspersoonTextBox.Location = New System.Drawing.Point(200, 258)
        Me.RechtspersoonTextBox.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.RechtspersoonTextBox.Name = "RechtspersoonTextBox"
        Me.RechtspersoonTextBox.Size = New System.Drawing.Size(148, 26)
        Me.RechtspersoonTextBox.TabIndex = 23
        '
        'InitialenTextBox
        '
        Me.InitialenTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InitialenTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InitialenTextBox.Location = New System.Drawing.Point(505, 469)
        Me.InitialenTextBox.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.InitialenTextBox.Name = "InitialenTextBox"
        Me.InitialenTextBox.Size = New System.Drawing.Size(148, 26)
        Me.InitialenTextBox.TabIndex = 33
        '
        'VoorvoegselTextBox
        '
        Me.VoorvoegselTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VoorvoegselTextBox.Location = New System.Drawing.Point(200, 499)
        Me.VoorvoegselTextBox.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.VoorvoegselTextBox.Name = "VoorvoegselTextBox"
        Me.VoorvoegselTextBox.Size = New System.Drawing.Size(57, 26)
        Me.VoorvoegselTextBox.TabIndex = 35
        '
        'AchternaamTextBox
        '
        Me.AchternaamTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AchternaamTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AchternaamTextBox.Location = New System.Drawing.Point(265, 499)
        Me.AchternaamTextBox.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.AchternaamTextBox.Name = "AchternaamTextBox"
        Me.AchternaamTextBox.Size = New System.Drawing.Size(388, 26)
        Me.AchternaamTextBox.TabIndex = 36
        '
        'GeslachtComboBox
        '
        Me.GeslachtComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GeslachtComboBox.FormattingEnabled = True
        Me.GeslachtComboBox.Location = New System.Drawing.Point(200, 469)
        Me.GeslachtComboBox.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GeslachtComboBox.Name = "GeslachtComboBox"
        Me.GeslachtComboBox.Size = New System.Drawing.Size(148, 28)
        Me.GeslachtComboBox.TabIndex = 31
        '
        'AfdelingTextBox
        '
        Me.AfdelingTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AfdelingTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AfdelingTextBox.Location = New System.Drawing.Point(505, 559)
        Me.AfdelingTextBox.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.AfdelingTextBox.Name = "AfdelingTextBox"
        Me.AfdelingTextBox.Size = New System.Drawing.Size(148, 26)
        Me.AfdelingTextBox.TabIndex = 42
        '
        'Email_bedrijfTextBox
        '
        Me.Email_bedrijfTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Email_bedrijfTextBox.Location = New System.Drawing.Point(200, 138)
        Me.Email_bedrijfTextBox.Name = "Email_bedrijfTextBox"
        Me.Email_bedrijfTextBox.Size = New System.Drawing.Size(453, 26)
        Me.Email_bedrijfTextBox.TabIndex = 12
        '
        'Bezoek_AdresTextBox
        '
        Me.Bezoek_AdresTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bezoek_AdresTextBox.Location = New System.Drawing.Point(200, 198)
        Me.Bezoek_AdresTextBox.Name = "Bezoek_AdresTextBox"
        Me.Bezoek_AdresTextBox.Size = New System.Drawing.Size(453, 26)
        Me.Bezoek_AdresTextBox.TabIndex = 18
        '
        'Bezoek_PostcodeTextBox
        '
        Me.Bezoek_PostcodeTextBox.Location = New System.Drawing.Point(200, 228)
        Me.Bezoek_PostcodeTextBox.Name = "Bezoek_PostcodeTextBox"
        Me.Bezoek_PostcodeTextBox.Size = New System.Drawing.Size(148, 26)
        Me.Bezoek_PostcodeTextBox.TabIndex = 20
        '
        'Bezoek_PlaatsTextBox
        '
        Me.Bezoek_PlaatsTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bezoek_PlaatsTextBox.Location = New System.Drawing.Point(369, 228)
        Me.Bezoek_PlaatsTextBox.Name = "Bezoek_PlaatsTextBox"
        Me.Bezoek_PlaatsTextBox.Size = New System.Drawing.Size(284, 26)
        Me.Bezoek_PlaatsTextBox.TabIndex = 21
        '
        'Type_BedrijfTextBox
        '
        Me.Type_BedrijfTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Type_BedrijfTextBox.Location = New System.Drawing.Point(505, 258)
        Me.Type_BedrijfTextBox.Name = "Type_BedrijfTextBox"
        Me.Type_BedrijfTextBox.Size = New System.Drawing.Size(148, 26)
        Me.Type_BedrijfTextBox.TabIndex = 25
        '
        'Telefoon_ContTextBox
        '
        Me.Telefoon_ContTextBox.Location = New System.Drawing.Point(200, 559)
        Me.Telefoon_ContTextBox.Name = "Telefoon_ContTextBox"
        Me.Telefoon_ContTextBox.Size = New System.Drawing.Size(148, 26)
        Me.Telefoon_ContTextBox.TabIndex = 40
        '
        'Email_ContTextBox
        '
        Me.Email_ContTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Email_ContTextBox.Location = New System.Drawing.Point(200, 529)
        Me.Email_ContTextBox.Name = "Email_ContTextBox"
        Me.Email_ContTextBox.Size = New System.Drawing.Size(453, 26)
        Me.Email_ContTextBox.TabIndex = 38
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 441)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(129, 18)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "Contactpersoon"
        '
        'Label15
        '
        Me.Label15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.BackColor = System.Drawing.Color.Black
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(27, 452)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(650, 1)
        Me.Label15.TabIndex = 29
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(538, 593)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(115, 36)
        Me.btnCancel.TabIndex = 44
        Me.btnCancel.Text = "Annuleren"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(386, 593)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(115, 35)
        Me.btnOK.TabIndex = 43
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(245, 23)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(12, 15)
        Me.TextBox1.TabIndex = 0
        '
        'btnLogoSelect
        '
        Me.btnLogoSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLogoSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLogoSelect.Location = New System.Drawing.Point(538, 322)
        Me.btnLogoSelect.Name = "btnLogoSelect"
        Me.btnLogoSelect.Size = New System.Drawing.Size(115, 35)
        Me.btnLogoSelect.TabIndex = 27
        Me.btnLogoSelect.Text = "Selecteren"
        Me.btnLogoSelect.UseVisualStyleBackColor = True
        '
        'btnLogoDelete
        '
        Me.btnLogoDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLogoDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLogoDelete.Location = New System.Drawing.Point(538, 363)
        Me.btnLogoDelete.Name = "btnLogoDelete"
        Me.btnLogoDelete.Size = New System.Drawing.Size(115, 35)
        Me.btnLogoDelete.TabIndex = 28
        Me.btnLogoDelete.Text = "Verwijderen"
        Me.btnLogoDelete.UseVisualStyleBackColor = True
        '
        'picLogo
        '
        Me.picLogo.Location = New System.Drawing.Point(200, 320)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(332, 109)
        Me.picLogo.TabIndex = 48
        Me.picLogo.TabStop = False
        '
        'lblLogoGeselecteerdItem
        '
        Me.lblLogoGeselecteerdItem.AutoSize = True
        Me.lblLogoGeselecteerdItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLogoGeselecteerdItem.Location = New System.Drawing.Point(52, 363)
        Me.lblLogoGeselecteerdItem.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLogoGeselecteerdItem.Name = "lblLogoGeselecteerdItem"
        Me.lblLogoGeselecteerdItem.Size = New System.Drawing.Size(49, 20)
        Me.lblLogoGeselecteerdItem.TabIndex = 50
        Me.lblLogoGeselecteerdItem.Text = "Logo:"
        Me.lblLogoGeselecteerdItem.Visible = False
        '
        'KisModify
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(692, 637)
        Me.Controls.Add(Me.lblLogoGeselecteerdItem)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.btnLogoDelete)
        Me.Controls.Add(Me.btnLogoSelect)
        Me.Controls.Add(Me.lblLogo)
        Me.Controls.Add(Me.VoorvoegselTextBox)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Email_ContLabel)
        Me.Controls.Add(Me.Email_ContTextBox)
        Me.Controls.Add(Me.Telefoon_ContLabel)
        Me.Controls.Add(Me.Telefoon_ContTextBox)
        Me.Controls.Add(Type_BedrijfLabel)
        Me.Controls.Add(Me.Type_BedrijfTextBox)
        Me.Controls.Add(Me.Bezoek_PlaatsTextBox)
        Me.Controls.Add(Bezoek_PostcodeLabel)
        Me.Controls.Add(Me.Bezoek_PostcodeTextBox)
        Me.Controls.Add(Bezoek_AdresLabel)
        Me.Controls.Add(Me.Bezoek_AdresTextBox)
        Me.Controls.Add(Email_bedrijfLabel)
        Me.Controls.Add(Me.Email_bedrijfTextBox)
        Me.Controls.Add(Me.AfdelingLabel)
        Me.Controls.Add(Me.AfdelingTextBox)
        Me.Controls.Add(Me.GeslachtLabel)
        Me.Controls.Add(Me.GeslachtComboBox)
        Me.Controls.Add(Me.AchternaamLabel)
        Me.Controls.Add(Me.AchternaamTextBox)
        Me.Controls.Add(Me.InitialenLabel)
        Me.Controls.Add(Me.InitialenTextBox)
        Me.Controls.Add(RechtspersoonLabel)
        Me.Controls.Add(Me.RechtspersoonTextBox)
        Me.Controls.Add(LandLabel)
        Me.Controls.Add(Me.LandTextBox)
        Me.Controls.Add(Fax_BedrijfLabel)
        Me.Controls.Add(Me.Fax_BedrijfTextBox)
        Me.Controls.Add(Telefoon_BedrijfLabel)
        Me.Controls.Add(Me.Telefoon_BedrijfTextBox)
        Me.Controls.Add(Me.PlaatsTextBox)
        Me.Controls.Add(PostcodeLabel)
        Me.Controls.Add(Me.PostcodeTextBox)
        Me.Controls.Add(Correspondentie_adresLabel)
        Me.Controls.Add(Me.Correspondentie_adresTextBox)
        Me.Controls.Add(KlantnummerLabel)
        Me.Controls.Add(Me.KlantnummerTextBox)
        Me.Controls.Add(CrediteurnummerLabel)
        Me.Controls.Add(Me.CrediteurnummerTextBox)
        Me.Controls.Add(BedrijfLabel)
        Me.Controls.Add(Me.BedrijfTextBox)
        Me.Controls.Add(Me.TextBox1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "KisModify"
        Me.Text = "Form1"
        CType(Me.RelatiesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

Partial Class Inspectie
    Inherits System.Windows.Forms.Form

    Friend WithEvents optBronHechtgebondenNietHechtgebonden As System.Windows.Forms.RadioButton
    Friend WithEvents optBronHechtgebondenOnbekend As System.Windows.Forms.RadioButton
    Friend WithEvents lblBronHechtgebondenheid As System.Windows.Forms.Label
    Friend WithEvents cmbBronBevestiging As System.Windows.Forms.ComboBox
    Friend WithEvents lblBronBevestiging As System.Windows.Forms.Label
    Friend WithEvents cmbBronBereikbaarheid As System.Windows.Forms.ComboBox
    Friend WithEvents lblBronBereikbaarheid As System.Windows.Forms.Label
    Friend WithEvents cmbBronSoortVelsavia As System.Windows.Forms.ComboBox
    Friend WithEvents lblBronSoortVelsavia As System.Windows.Forms.Label
    Friend WithEvents cmbBronOppervlakteStructuur As System.Windows.Forms.ComboBox
    Friend WithEvents lblBronOppervlakteStructuur As System.Windows.Forms.Label
    Friend WithEvents cmbBronConditieOppervlakte As System.Windows.Forms.ComboBox
    Friend WithEvents lblBronConditieOppervlakte As System.Windows.Forms.Label
    Friend WithEvents lblType0Advies As System.Windows.Forms.Label
    Friend WithEvents txtRed0Onderzoek As System.Windows.Forms.TextBox
    Friend WithEvents lblMotOnvol As System.Windows.Forms.Label
    Friend WithEvents txtMotOnvol As System.Windows.Forms.TextBox
    Friend WithEvents lblAfwOnregelm As System.Windows.Forms.Label
    Friend WithEvents txtAfwOnregelm As System.Windows.Forms.TextBox
    Friend WithEvents lblBeperkingen As System.Windows.Forms.Label
    Friend WithEvents txtBeperkingen As System.Windows.Forms.TextBox
    Friend WithEvents lblBouwgeschiedenis As System.Windows.Forms.Label
    Friend WithEvents txtBouwgeschiedenis As System.Windows.Forms.TextBox
    Friend WithEvents lblLocatieOmschrijving As System.Windows.Forms.Label
    Friend WithEvents txtLocatieOmschrijving As System.Windows.Forms.TextBox
    Friend WithEvents lblOpdrachtgeverAdres As System.Windows.Forms.Label
    Friend WithEvents txtOpdrachtgeverAdres As System.Windows.Forms.TextBox
    Friend WithEvents txtOpdrachtgeverContactpersoonAchternaam As System.Windows.Forms.TextBox
    Friend WithEvents txtOpdrachtgeverContactpersoonVoorletters As System.Windows.Forms.TextBox
    Friend WithEvents lblEigenaarAdres As System.Windows.Forms.Label
    Friend WithEvents txtEigenaarAdres As System.Windows.Forms.TextBox
    Friend WithEvents lblEigenaarTelefoon As System.Windows.Forms.Label
    Friend WithEvents txtEigenaarEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtEigenaarTelefoon As System.Windows.Forms.TextBox
    Friend WithEvents txtFocusBox As System.Windows.Forms.TextBox
    Friend WithEvents txtRuimteFocusbox As System.Windows.Forms.TextBox


    Public Sub New()
        MyBase.New()

        Opstarten.gsFontLabels = "Arial"
        Opstarten.giFontSizeLabels = 10

        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()
    End Sub

    Public giTabAktueelProjectgegevens As Integer = -1
    Public giTabAktueelRuimte As Integer = -1
    Public giTabAktueelInventarisatie As Integer = -1
    Public giTabAktueelEindcontrole As Integer = -1
    Public giTabAktueelDeskresearch As Integer = -1

    Public gsVragenOpslaan As String = "0"

    Private lbDataGewijzigd As Boolean = False

    Private liWidthFlowpannel As Integer = 0
End Class

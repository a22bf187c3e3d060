''' <summary>
''' Shows an about dialog whose texts come from the caller through write-only properties and are
''' copied into the form's controls when it loads. Set these properties before the form is shown,
''' because the Load handler reads the backing fields only once, so later assignments do not change
''' what is displayed. Clicking OK closes the form.
''' </summary>
Public Class About

    Private vbRes As Boolean = False
    Private vbMeldvensterOK As String = ""
    Private Toon As Boolean = False
    ''' <summary>
    ''' Each backing field starts as an empty string, so any property left unset before loading
    ''' leaves its control with empty text.
    ''' </summary>
    Private _prodnaam As String = ""
    Private _softwarenaam As String = ""
    Private _prodversie As String = ""
    Private _Titel_str As String = ""
    Private _Informatieblok1_str As String = ""
    Private _Informatieblok2_str As String = ""
    Private _Button_Ok_str As String = ""

    Public ReadOnly Property GetResult() As String
        Get
            Return vbMeldvensterOK
        End Get
    End Property

    Public WriteOnly Property Activation() As String
        Set(ByVal value As String)
            ' Only the exact string MeldingsscherenOK sets Toon to True. Any other value,
            ' including an empty one, resets it to False.
            If value = "MeldingsscherenOK" Then
                Toon = True
            Else
                Toon = False
            End If
        End Set
    End Property

    Public WriteOnly Property SoftwareNaam() As String
        Set(ByVal value As String)
            _softwarenaam = value
        End Set
    End Property

    Public WriteOnly Property ProductVersion() As String
        Set(ByVal value As String)
            _prodversie = value
        End Set
    End Property

    Public WriteOnly Property Title() As String
        Set(ByVal value As String)
            _Titel_str = value
        End Set
    End Property

    Public WriteOnly Property InformationHeader() As String
        Set(ByVal value As String)
            _Informatieblok1_str = value
        End Set
    End Property

    Public WriteOnly Property Information1() As String
        Set(ByVal value As String)
            _Informatieblok2_str = value
        End Set
    End Property

    Public WriteOnly Property Information2() As String
        Set(ByVal value As String)
            ' Information2 is stored in _prodnaam and ends up in BodyLabel, so the field name does
            ' not match the product name.
            _prodnaam = value
        End Set
    End Property

    Public WriteOnly Property ButtonOK() As String
        Set(ByVal value As String)
            _Button_Ok_str = value
        End Set
    End Property

    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.CenterToScreen()
        ' de labels 
        Me.TitleLabel.Text = _Titel_str
        Me.OkButton.Text = _Button_Ok_str
        ' InformationHeader becomes the window caption rather than a label. Information1 fills
        ' AddressLabel.
        Me.Text = _Informatieblok1_str
        Me.AddressLabel.Text = _Informatieblok2_str
        Me.BodyLabel.Text = _prodnaam
    End Sub

    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        Me.Close()
    End Sub

    Private Sub BodyLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BodyLabel.Click

    End Sub
End Class

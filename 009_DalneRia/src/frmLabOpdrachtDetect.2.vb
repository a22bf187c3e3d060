' Configures the form through write-only properties that a caller sets before showing it, storing
' each value in a field that the rest of the partial class reads. Most setters overwrite one
' field. Two setters append to arrays that grow by one slot per call, and one replaces a text
' array. The constructor builds the designer controls and resets the lookup list. When the form
' closes, the handler reads the first result entry and either asks for confirmation and saves, or
' rewrites that entry's status.
Imports MelleRia

Partial Public Class frmLabOpdrachtDetect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index of the last filled slot in _lookupValues. BeschikbareMonsters increments it before
    ''' writing, so slot 0 is never filled by that setter.
    ''' </summary>
    Private _lookupIndex As Integer = 0
    ''' <summary>
    ''' Count of values appended to _extraRows by RuimteBronnen, which also increments first, so its
    ''' values start at index 1.
    ''' </summary>
    Private _extraRowCount As Integer = 0
    ' Do NOT use two times same language type for both forms!
    'zou anders de data vernbangen met de anderen
    Private _SoftwareNaam As String = "RALVORIA_LCDetect"
    Private _labInfoFile As String = ""
    Private _isActivated As Boolean = False
    ''' <summary>
    ''' Both indices start at -1, which lies outside any valid array index.
    ''' </summary>
    Private _activeIndex As Integer = -1
    Private _pendingIndex As Integer = -1
    Private _analysisCode As String = ""
    Private _exportPath As String = ""
    Private _DatadumpFile As String
    Private _errorText As String = ""
    Private _currentResultIndex As Integer = -1
    ''' <summary>
    ''' Two separate Algemeen instances. The constructor sets Activation only on _commonModule,
    ''' while HandleFormClosing uses _textProvider to build its message text.
    ''' </summary>
    Private _commonModule As Algemeen = New Algemeen
    Private _textProvider As Algemeen = New Algemeen
    Public WriteOnly Property Activation() As String
        Set(ByVal value As String)
            ' Only a value equal to "Active" turns activation on. Any other value, including
            ' Nothing, turns it off.
            If value = "Active" Then
                _isActivated = True
            Else
                _isActivated = False
            End If
        End Set
    End Property
    Public WriteOnly Property RemoteAddressActive() As String
        Set(ByVal value As String)
            _exportPath = value
        End Set
    End Property
    Public WriteOnly Property DirConfigCentraal() As String
        Set(ByVal value As String)
            _centralConfigDirectory = value
        End Set
    End Property
    Public WriteOnly Property DatadumpFile() As String
        Set(ByVal value As String)
            _DatadumpFile = value
        End Set
    End Property
    Public WriteOnly Property TEKSTEN() As String
        Set(ByVal Value As String)
            ' Each set discards the previous array and creates a new one with indexes 0 to 100.
            ' Only slot 0 is filled, so setting the property twice keeps just the last text.
            ReDim _analysisItems(100)
            _analysisItems(0) = Value
        End Set
    End Property
    Public WriteOnly Property SetFont() As Font
        Set(ByVal value As Font)
            _baseFont = value
        End Set
    End Property
    Public WriteOnly Property SetIcon() As Icon
        Set(ByVal value As Icon)
            _formIcon = value
        End Set
    End Property
    Public WriteOnly Property IndexLaboActief() As Integer
        Set(ByVal value As Integer)
            _activeLaboIndex = value
        End Set
    End Property
    Public WriteOnly Property OpslaanNietVerzondenOpdrachten() As String
        Set(ByVal value As String)
            _analysisCode = value
        End Set
    End Property
    Public WriteOnly Property StatusWelAangemaaktNietVeronden() As String
        Set(ByVal value As String)
            _packageCode = value
        End Set
    End Property
    Public WriteOnly Property StatusCorrectVerzonden() As String
        Set(ByVal value As String)
            _roomCode = value
        End Set
    End Property
    Public WriteOnly Property ConfigBestand() As String
        Set(ByVal value As String)
            _configFile = value
        End Set
    End Property

    Public WriteOnly Property BeschikbareMonsters() As String
        Set(ByVal value As String)
            ' Each set appends one value. After three sets, _lookupValues has indexes 0 to 3 with
            ' the values in slots 1 to 3, and ReDim Preserve keeps the earlier entries as the
            ' array grows.
            _lookupIndex = _lookupIndex + 1
            ReDim Preserve _lookupValues(_lookupIndex)
            _lookupValues(_lookupIndex) = value
        End Set
    End Property
    Public WriteOnly Property MonstersAlGedaan() As String
        Set(ByVal value As String)
            _errorText = value
        End Set
    End Property
    Public WriteOnly Property RuimteBronnen() As String
        Set(ByVal value As String)
            ' Uses the same append pattern as BeschikbareMonsters: the first call writes index 1,
            ' the second writes index 2, and earlier values survive the ReDim Preserve.
            _extraRowCount = _extraRowCount + 1
            ReDim Preserve _extraRows(_extraRowCount)
            _extraRows(_extraRowCount) = value
        End Set
    End Property

    Public WriteOnly Property DirProjectAktueel() As String
        Set(ByVal value As String)
            ' The folder is stored after passing through EnsureTrailingSuffix, not as the caller
            ' supplied it.
            _projectDirectory = Utilities.FileTransferHelpers.EnsureTrailingSuffix(value)
        End Set
    End Property
    Public WriteOnly Property ProjectCode() As String
        Set(ByVal value As String)
            _projectCode = value
        End Set
    End Property
    Public WriteOnly Property ProjectNaam() As String
        Set(ByVal value As String)
            _displayText = value
        End Set
    End Property
    Public WriteOnly Property ProjectAdres() As String
        Set(ByVal value As String)
            _projectAddress = value
        End Set
    End Property
    Public WriteOnly Property ProjectPlaats() As String
        Set(ByVal value As String)
            _contactEmail = value
        End Set
    End Property
    Public WriteOnly Property SoftwareNaam() As String
        Set(ByVal value As String)
            _SoftwareNaam = value
        End Set
    End Property
    Public WriteOnly Property BestandLaboratoriumInformatie() As String
        Set(ByVal value As String)
            _labInfoFile = value
        End Set
    End Property
    Public WriteOnly Property ModusVoorbereiding() As Boolean
        Set(ByVal value As Boolean)
            _isLoaded = value
        End Set
    End Property
    Public WriteOnly Property SetAlternativeFontInventarisatie() As Boolean
        Set(ByVal value As Boolean)
            _isSaving = value
        End Set
    End Property
    Public WriteOnly Property FontInventarisatieGrid() As Font
        Set(ByVal Value As Font)
            _gridFont = Value
        End Set
    End Property
    Public WriteOnly Property FontInventarisatie() As Font
        Set(ByVal value As Font)
            _inventoryFont = value
        End Set
    End Property
    Public WriteOnly Property FontInventarisatieMenu() As Font
        Set(ByVal value As Font)
            _boldFont = value
        End Set
    End Property
    Public WriteOnly Property FontInventarisatieCheckboxesOptions() As Font
        Set(ByVal value As Font)
            _checkboxOptionsFont = value
        End Set
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _lookupIndex = 0
        ' Resets the lookup array to a single unused slot 0, so values added later through
        ' BeschikbareMonsters begin at index 1.
        ReDim _lookupValues(_lookupIndex)
        _isActivated = False
        ' Only _commonModule gets an Activation value here; _textProvider is left as constructed.
        _commonModule.Activation = "Active"
    End Sub

    Private Sub HandleFormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' The first result's text decides the path. If it matches one localized string, closing
        ' must be confirmed. Otherwise only the status rewrite further down may apply. Index 0 is
        ' read unconditionally, so _results must hold at least one entry.
        If _results(0).Result = Localization.ModuleLoader.GetStringById(26202) Then
            ' DefaultButton2 makes No the default answer, so pressing Enter cancels the close. The
            ' dialog title is _SoftwareNaam.
            If MsgBox(_textProvider.TEKST(96, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(26214)), MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, _SoftwareNaam) = MsgBoxResult.No Then
                ' Setting Cancel keeps the form open, and Exit Sub skips the save below.
                e.Cancel = True
                Exit Sub
            End If
            ' This save runs only after the user answers Yes.
            SaveContactpersonenIniBestand()
        Else
            ' If the first result holds one particular localized status, it is replaced with
            ' another before the form closes. Any other value is left unchanged.
            If _results(0).Result = Localization.ModuleLoader.GetStringById(26220) Then _results(0).Result = Localization.ModuleLoader.GetStringById(26234)
        End If
    End Sub

End Class

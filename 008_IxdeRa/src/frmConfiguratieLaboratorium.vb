' Edits one laboratory record in a Windows form. The caller sets the record's properties and the
' write-only context values (SoftwareNaam, NamenLabsGebruikt, FibrecountMode and the rest) before
' showing the form, then reads the same properties and GetResult afterwards. The constructor
' prepares the shared TranslationHelper state, including ReportPath, which the form's file lookups
' are built on. The Load handler copies the private fields into the controls. OkButton validates
' the controls and copies them back, while QuitButton closes without copying, so the properties
' change only on a successful save. Choosing or downloading an XML file through the browse or test
' button reloads both combo lists from that file through FillUrgentieAnalyses.
Imports RALVORIA.General
Imports System.IO
Imports System.IO.File
Imports System.Xml
Imports MelleRia
Imports TranslationSupport

Public Class frmConfiguratieLaboratorium
    ''' <summary>
    ''' Result is Nothing until the Load handler runs. It then becomes "NOK" when no translation is
    ''' loaded and "OK" otherwise, and OkButton sets "OK" again just before closing.
    ''' </summary>
    Structure ConfiguratieResult
        Public Result As String
    End Structure
    Private _fnt As System.Drawing.Font
    Private _Naam As String
    Private _Klantcode As String
    Private _Aanbodbestand As String
    Private _AanbodbestandDateTime As String
    Private _UrgentieStandaard As String
    Private _AnalyseStandaard As String
    Private _CommunicatieMethode As String
    Private _FTPPath As String
    Private _FTPUser As String
    Private _FTPPassword As String
    Private _FTPTechnique As String
    Private _FTPFingerprint As String
    ''' <summary>
    ''' Stored as "0" or "1". Load checks AddUserToPathCheckBox only for "1", and OkButton writes
    ''' back "0" or "1".
    ''' </summary>
    Private _FTPAddUserToPath As String = "0"
    ''' <summary>
    ''' Used as the title of every message box in the form.
    ''' </summary>
    Private _SoftwareNaam As String = "Laboratoriumcommunicatie"
    ''' <summary>
    ''' Comma-separated names checked by OkButton. A name is matched only when a comma follows it,
    ''' so the list must end with a comma for its last name to count (see the example at the check).
    ''' </summary>
    Private _NamenLabsGebruikt As String = ""
    ''' <summary>
    ''' These four values and _Company are read only when the test button's download fails, where
    ''' they are handed to MeldError.
    ''' </summary>
    Private _RALVORIABedrijfID As String = "RALVORIA_CONFIG"
    Private _ProductVersion As String = ""
    Private _SerialNumber As String = ""
    Private _Company As String = ""
    ''' <summary>
    ''' "A" locks NaamTextBox and "B" locks NaamRapportTextBox in Load; any other value locks
    ''' neither.
    ''' </summary>
    Private _FibrecountMode As String = ""
    Private _NaamRapport As String
    Private _Adres As String
    Private _Postcode As String
    Private _Plaatsnaam As String
    ''' <summary>
    ''' "1" checks NawReportCheckBox in Load, and OkButton writes back "1" or "0" from it.
    ''' </summary>
    Private _DefaultLabo As String
    Private _KVKNummer As String
    Private _VestigingID As String

    ''' <summary>
    ''' Leaves ResultActivation True only when ActivationCode is "1" and the translation functions
    ''' object can be created. The constructor itself sets IsTranslationLoaded True only in that
    ''' case. While it is False, the Load handler closes the form at once with Result "NOK".
    ''' </summary>
    Public Sub New(ByVal ActivationCode As String, ByRef ResultActivation As Boolean, ConfigCentralFolder As String, psLogFile As String, Optional psLogPermission As String = "")
        ' This call is required by the designer.
        InitializeComponent()

        ' Reset first because TranslationHelper's state is shared rather than held per form. A
        ' True left over from an earlier form would otherwise let this one open without the
        ' activation code.
        TranslationHelper.IsTranslationLoaded = False

        'Testen of er een Activatiecode aanwezig is.
        'Deze activatiecode wordt gebruikt bij het starten van de toepassing

        ResultActivation = False
        Dim lbResult As Boolean

        If ActivationCode = "1" Then
            TranslationHelper.IsTranslationLoaded = True
            ResultActivation = True

        End If

        Try
            ' If constructing the functions object throws, activation and translation are both
            ' switched off, even when the code was "1".
            TranslationHelper.RALVORIATranslationFunctions = New RALVORIA_General_Functions("BedrijfID", lbResult)
        Catch ex As Exception
            ResultActivation = False
            TranslationHelper.IsTranslationLoaded = False
        End Try

        ' LogFile is assigned only when a name is given, the functions object exists and the file
        ' is already on disk; otherwise it is left untouched.
        If psLogFile <> "" AndAlso TranslationHelper.RALVORIATranslationFunctions IsNot Nothing AndAlso System.IO.File.Exists(psLogFile) Then
            TranslationHelper.RALVORIATranslationFunctions.LogFile = psLogFile
        End If


        ' Loads the translation table from ConfigCentralFolder. Entry 6 of that table is the
        ' prompt OkButton shows before creating a laboratory file from a template.
        lbResult = TranslationHelper.LoadTranslationTable(ConfigCentralFolder)

        ' ReportPath becomes the base directory for the files this form reads, copies or checks.
        ' The ConfigCentraal property can replace it later.
        TranslationHelper.ReportPath = ConfigCentralFolder

    End Sub
    ''' <summary>
    ''' Returns a copy of the structure, so a caller cannot change the form's result through it.
    ''' </summary>
    Public ReadOnly Property GetResult() As ConfiguratieResult
        Get
            Return rgGetResult
        End Get

    End Property
    Private rgGetResult As ConfiguratieResult
    Public WriteOnly Property NamenLabsGebruikt As String
        Set(value As String)
            _NamenLabsGebruikt = value
        End Set
    End Property

    Public WriteOnly Property SoftwareNaam As String
        Set(value As String)
            _SoftwareNaam = value
        End Set
    End Property
    '
    Public WriteOnly Property RALVORIABedrijfID As String
        Set(value As String)
            _RALVORIABedrijfID = value
        End Set
    End Property
    Public WriteOnly Property ProductVersion As String
        Set(value As String)
            _ProductVersion = value
        End Set
    End Property

    Public WriteOnly Property SerialNumber As String
        Set(value As String)
            _SerialNumber = value
        End Set
    End Property

    Public WriteOnly Property Company As String
        Set(value As String)
            _Company = value
        End Set
    End Property
    ''' <summary>
    ''' Writes straight into shared TranslationHelper state rather than a field, so it also changes
    ''' ReportPath for any other code using TranslationHelper.
    ''' </summary>
    Public WriteOnly Property ConfigCentraal As String
        Set(value As String)
            TranslationHelper.ReportPath = value

        End Set
    End Property
    Public WriteOnly Property SetFont As System.Drawing.Font
        Set(value As Font)
            _fnt = value

        End Set
    End Property

    Public Property Naam As String
        Get
            Return _Naam
        End Get
        Set(value As String)
            _Naam = value
        End Set
    End Property

    Public Property Klantcode As String
        Get
            Return _Klantcode
        End Get
        Set(value As String)
            _Klantcode = value
        End Set
    End Property

    Public Property Aanbodbestand As String
        Get
            Return _Aanbodbestand
        End Get
        Set(value As String)
            _Aanbodbestand = value
        End Set
    End Property

    Public Property AanbodbestandDateTime As String
        Get
            Return _AanbodbestandDateTime
        End Get
        Set(value As String)
            _AanbodbestandDateTime = value
        End Set
    End Property

    ' Kept for the caller's laboratory record; this form has no fields for them.
    Public Property VoegRuimtenaamToe As String = "0"
    Public Property AnalyseLuchtStandaard As String = ""
    Public Property AnalyseKleefStandaard As String = ""

    Public Property UrgentieStandaard As String
        Get
            Return _UrgentieStandaard
        End Get
        Set(value As String)
            _UrgentieStandaard = value
        End Set
    End Property

    Public Property AnalyseStandaard As String
        Get
            Return _AnalyseStandaard
        End Get
        Set(value As String)
            _AnalyseStandaard = value
        End Set
    End Property

    Public Property CommunicatieMethode As String
        Get
            Return _CommunicatieMethode
        End Get
        Set(value As String)
            _CommunicatieMethode = value
        End Set
    End Property

    Public Property FTPPath As String
        Get
            Return _FTPPath
        End Get
        Set(value As String)
            _FTPPath = value
        End Set
    End Property

    Public Property FTPUser As String
        Get
            Return _FTPUser
        End Get
        Set(value As String)
            _FTPUser = value
        End Set
    End Property

    Public Property FTPPassword As String
        Get
            Return _FTPPassword
        End Get
        Set(value As String)
            _FTPPassword = value
        End Set
    End Property

    Public Property FTPTechnique As String
        Get
            Return _FTPTechnique
        End Get
        Set(value As String)
            _FTPTechnique = value
        End Set
    End Property

    Public Property FTPFingerprint As String
        Get
            Return _FTPFingerprint
        End Get
        Set(value As String)
            _FTPFingerprint = value
        End Set
    End Property

    Public Property FTPAddUserToPath As String
        Get
            Return _FTPAddUserToPath
        End Get
        Set(value As String)
            _FTPAddUserToPath = value
        End Set
    End Property

    Public WriteOnly Property FibrecountMode As String
        Set(value As String)
            _FibrecountMode = value
        End Set
    End Property

    Public Property NaamRapport As String
        Get
            Return _NaamRapport
        End Get
        Set(value As String)
            _NaamRapport = value
        End Set
    End Property

    Public Property Adres As String
        Get
            Return _Adres
        End Get
        Set(value As String)
            _Adres = value
        End Set
    End Property

    Public Property Postcode As String
        Get
            Return _Postcode
        End Get
        Set(value As String)
            _Postcode = value
        End Set
    End Property

    Public Property Plaatsnaam As String
        Get
            Return _Plaatsnaam
        End Get
        Set(value As String)
            _Plaatsnaam = value
        End Set
    End Property

    Public Property DefaultLabo As String
        Get
            Return _DefaultLabo
        End Get
        Set(value As String)
            _DefaultLabo = value
        End Set
    End Property

    Public Property KVKNummer As String
        Get
            Return _KVKNummer
        End Get
        Set(value As String)
            _KVKNummer = value
        End Set
    End Property

    Public Property VestigingID As String
        Get
            Return _VestigingID
        End Get
        Set(value As String)
            _VestigingID = value
        End Set
    End Property

    ''' <summary>
    ''' If the constructor left no translation loaded, the form closes before it is shown, with
    ''' Result "NOK". Otherwise Result is "OK" from here on, so a close through QuitButton also
    ''' leaves "OK". The edits themselves reach the caller only through the properties, which
    ''' QuitButton never changes.
    ''' </summary>
    Private Sub leesformulier(sender As Object, e As EventArgs) Handles MyBase.Load


        If TranslationHelper.IsTranslationLoaded = False Then
            rgGetResult.Result = "NOK"
            Me.Close()
            Exit Sub
        Else
            rgGetResult.Result = "OK"

        End If
        Me.Font = _fnt
        ' The radio captions are set here: SftpTechniqueRadio is captioned as FTP and
        ' FtpTechniqueRadio as "Map". These match the field labels the radio handler shows for
        ' each.
        SftpTechniqueRadio.Text = "FTP (File transfer protocol)"
        FtpTechniqueRadio.Text = "Map"

        NaamTextBox.Text = Trim(_Naam)
        If _FibrecountMode = "A" Then
            NaamTextBox.Enabled = False
        End If
        NaamRapportTextBox.Text = Trim(_NaamRapport)
        If _FibrecountMode = "B" Then
            NaamRapportTextBox.Enabled = False
        End If
        AdresTextBox.Text = Trim(_Adres)
        PostcodeTextBox.Text = Trim(_Postcode)
        PlaatsnaamTextBox.Text = Trim(_Plaatsnaam)

        NawReportCheckBox.Checked = False
        If _DefaultLabo = "1" Then
            NawReportCheckBox.Checked = True
        End If

        KvkNumberTextBox.Text = Trim(_KVKNummer)
        VestigingIdTextBox.Text = Trim(_VestigingID)

        KlantcodeTextBox.Text = Trim(_Klantcode)
        Dim Bestand As New Algemeen
        Bestand.Activation = ""
        ' RemovePath strips the directory, so the read-only box shows only the file name while
        ' _Aanbodbestand keeps whatever path it had.
        AanbodbestandTextBox.Text = Bestand.RemovePath(_Aanbodbestand)

        AanbodbestandDateTimeTextBox.Text = Trim(_AanbodbestandDateTime)

        ' The lists are filled before the combo texts are set, because FillUrgentieAnalyses clears
        ' both Items collections. With no file, the lists stay as designed and only the saved
        ' texts appear.
        If _Aanbodbestand <> "" Then
            FillUrgentieAnalyses(_Aanbodbestand)
        End If
        UrgentieComboBox.Text = Trim(_UrgentieStandaard)
        AnalyseComboBox.Text = Trim(_AnalyseStandaard)

        ' Map is the default. "1" selects FtpTechniqueRadio and "2" selects SftpTechniqueRadio,
        ' the same mapping OkButton writes back, and any other value leaves Map selected. When a
        ' selection actually changes, CheckedChanged runs the radio handler, which sets the labels
        ' and enabled states.
        MapTechniqueRadio.Checked = True
        If _CommunicatieMethode = "1" Then
            FtpTechniqueRadio.Checked = True
        End If
        If _CommunicatieMethode = "2" Then
            SftpTechniqueRadio.Checked = True
        End If

        FtpPathTextBox.Text = Trim(_FTPPath)
        FtpUserTextBox.Text = Trim(_FTPUser)
        FtpPasswordTextBox.Text = Trim(_FTPPassword)

        FtpFingerprintTextBox.Text = Trim(_FTPFingerprint)


        AddUserToPathCheckBox.Checked = False
        If _FTPAddUserToPath = "1" Then
            AddUserToPathCheckBox.Checked = True
        End If


    End Sub
    ''' <summary>
    ''' Asks for confirmation. On Yes the form closes without copying any control back, so every
    ''' property keeps the value it had when the form opened.
    ''' </summary>
    Private Sub UI_Laboratorium_Configuratie_OK(sender As Object, e As EventArgs) Handles QuitButton.Click

        If MsgBox("Wilt u dit formulier afsluiten?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, _SoftwareNaam) = MsgBoxResult.No Then

            Exit Sub
        End If
        Me.Close()


    End Sub
    ''' <summary>
    ''' The checks run in this order, and the first failing one shows a message and leaves the form
    ''' open with nothing saved. Only when all of them pass are the controls copied into the fields,
    ''' Result set to "OK" and the form closed.
    ''' </summary>
    Private Sub OK_Laborium_Configuratie(sender As Object, e As EventArgs) Handles OkButton.Click

        'Eerst testen velden formulier.
        If NaamTextBox.Text.Trim = "" Then
            MsgBox("Vul untterwijl verplicht naam laboratorium in", vbInformation, _SoftwareNaam)
            Exit Sub
        End If

        ' The duplicate-name check runs only when a list of used names was given.
        If _NamenLabsGebruikt <> "" And _NamenLabsGebruikt <> "" Then


            ' Case-insensitive whole-name match. With the list "LabA,LabB," and the name "labb",
            ' ",laba,labb," contains ",labb,", so saving stops. With "LabA,LabB" the last name has
            ' no comma after it and is not found. "Lab" never matches "LabA".
            If ("," & _NamenLabsGebruikt).ToLower.IndexOf("," & NaamTextBox.Text.Trim.ToLower & ",") > -1 Then
                MsgBox("Laborium is al eens eerder gebruikt. Laboratoriumnaam wordt van kracht bij volgende genomen monsters" _
                       , vbInformation, _SoftwareNaam)
                Exit Sub
            End If
        End If

        If NaamRapportTextBox.Text.Trim = "" Then
            MsgBox("Vul verplicht naam evt. rapportage in", vbInformation, _SoftwareNaam)
            ' Errors from setting focus are ignored, and On Error GoTo 0 restores normal exception
            ' handling before the exit.
            On Error Resume Next
            NaamRapportTextBox.Focus()
            On Error GoTo 0
            Exit Sub
        End If
        If AdresTextBox.Text.Trim = "" Then
            MsgBox("Vul verplicht adres laborim in", vbInformation, _SoftwareNaam)
            On Error Resume Next
            AdresTextBox.Focus()
            On Error GoTo 0
            Exit Sub
        End If
        If PlaatsnaamTextBox.Text.Trim = "" Then
            MsgBox("Vul verplicht plaatsnaam laboratorium in", vbInformation, _SoftwareNaam)
            On Error Resume Next
            PlaatsnaamTextBox.Focus()
            On Error GoTo 0
            Exit Sub
        End If

        If KlantcodeTextBox.Text.Trim = "" Then
            MsgBox("Vul verplicht klantcode op", vbInformation, _SoftwareNaam)
            Exit Sub
        End If
        ' FtpTechniqueRadio (captioned "Map") needs a path, user and password. The path is trimmed
        ' and given a trailing "/", so "server/in" becomes "server/in/", and the result is written
        ' back into the box.
        If FtpTechniqueRadio.Checked Then
            'mapstructuur is gekozen
            If FtpPathTextBox.Text.Trim = "" Then
                MsgBox("Vul verplicht FTPserver in", vbInformation, _SoftwareNaam)
                Exit Sub
            Else
                FtpPathTextBox.Text = FtpPathTextBox.Text.Trim
                If FtpPathTextBox.Text <> "" Then
                    If FtpPathTextBox.Text.EndsWith("/") = False Then
                        FtpPathTextBox.Text = FtpPathTextBox.Text & "/"
                    End If
                End If
            End If
            If FtpUserTextBox.Text.Trim = "" Then
                MsgBox("Vul verplicht FTP-gebruikersnaam  in", vbInformation, _SoftwareNaam)
                Exit Sub
            End If
            If FtpPasswordTextBox.Text.Trim = "" Then
                MsgBox("Vul verplicht FTP-wachtwoord in", vbInformation, _SoftwareNaam)
                Exit Sub
            End If

        Else
            ' SftpTechniqueRadio also needs a fingerprint; its path is trimmed but gets no
            ' trailing "/". With MapTechniqueRadio none of these fields is checked.
            If SftpTechniqueRadio.Checked Then
                'Gckozebn is voor ftp
                If FtpPathTextBox.Text.Trim = "" Then
                    MsgBox("Vul verplicht FTPserver in", vbInformation, _SoftwareNaam)
                    Exit Sub
                Else
                    FtpPathTextBox.Text = FtpPathTextBox.Text.Trim

                End If
                If FtpUserTextBox.Text.Trim = "" Then
                    MsgBox("Vul verplicht ftp-gebruikersnaam  in", vbInformation, _SoftwareNaam)
                    Exit Sub
                End If
                If FtpPasswordTextBox.Text.Trim = "" Then
                    MsgBox("Vul verplicht ftp-wachtwoord in", vbInformation, _SoftwareNaam)
                    Exit Sub
                End If
                If FtpFingerprintTextBox.Text.Trim = "" Then
                    MsgBox("Vul verplicht ftp-fingerprint in", vbInformation, _SoftwareNaam)
                    Exit Sub
                End If
            End If
        End If
        Dim Bestand As New Algemeen
        Bestand.Activation = ""
        ' When no file is chosen yet and debiteuren.xml exists in ReportPath, the user is asked
        ' (translation entry 6) whether to create one, and answering No stops the save. If
        ' debiteuren.xml is absent, the empty box falls through to the existence check below.
        If AanbodbestandTextBox.Text.Trim = "" And (Exists(TranslationHelper.ReportPath & "\debiteuren.xml") Or _
                    Exists(TranslationHelper.ReportPath & "\debiteuren.xml")) Then

            If MsgBox(TranslationHelper.RALVORIATranslationFunctions.SetText(6, TranslationHelper._translationTable(6), TranslationHelper.ResourceLabel), MsgBoxStyle.Question + MsgBoxStyle.YesNo, _SoftwareNaam) = MsgBoxResult.No Then
                Exit Sub
            End If

            ' Copy errors are ignored, including an existing target, since File.Copy without
            ' overwrite throws then. The box is filled anyway, and the existence check below
            ' decides whether saving continues.
            On Error Resume Next

            If Exists(TranslationHelper.ReportPath & "\laboratorium.xml") = True Then
                ' Prefers laboratorium.xml and falls back to laboratorium_RALVORIA.xml as the
                ' template.
                File.Copy(TranslationHelper.ReportPath & "\laboratorium.xml", TranslationHelper.ReportPath & "\laboratorium_" & NaamTextBox.Text.Trim & ".xml")
            Else
                File.Copy(TranslationHelper.ReportPath & "\laboratorium_RALVORIA.xml", TranslationHelper.ReportPath & "\laboratorium_" & NaamTextBox.Text.Trim & ".xml")
            End If


            ' The name is stored with a leading backslash and is reduced again by RemovePath
            ' before the existence check and the save.
            AanbodbestandTextBox.Text = "\laboratorium_" & NaamTextBox.Text.Trim & ".xml"

            On Error GoTo 0


        End If

        ' Last gate before saving: the file name, reduced by RemovePath, must exist under
        ' ReportPath.
        If AanbodbestandTextBox.Text.Trim = "" OrElse Not File.Exists(TranslationHelper.ReportPath & Bestand.RemovePath(AanbodbestandTextBox.Text.Trim)) Then
            MsgBox("Aanbodbestand niet aanwezig. Hoofdletter gevoelig - Pad wordt door programma gezet, is niet invulbaar", vbInformation, _SoftwareNaam)
            Exit Sub
        End If


        ' Controls are copied back only after all checks have passed, the reverse of the Load
        ' handler.
        _Naam = Trim(NaamTextBox.Text.Trim)

        _NaamRapport = Trim(NaamRapportTextBox.Text)
        _Adres = Trim(AdresTextBox.Text)
        _Postcode = Trim(PostcodeTextBox.Text)
        _Plaatsnaam = Trim(PlaatsnaamTextBox.Text)
        _DefaultLabo = "0"
        If NawReportCheckBox.Checked = True Then
            _DefaultLabo = "1"
        End If

        _KVKNummer = Trim(KvkNumberTextBox.Text)
        _VestigingID = Trim(VestigingIdTextBox.Text)

        _Klantcode = Trim(KlantcodeTextBox.Text.Trim)

        ' Only the file name is kept, so a full path set by the caller is replaced by its bare
        ' name after a save.
        _Aanbodbestand = Bestand.RemovePath(AanbodbestandTextBox.Text.Trim)
        _AanbodbestandDateTime = Trim(AanbodbestandDateTimeTextBox.Text.Trim)

        _UrgentieStandaard = Trim(UrgentieComboBox.Text.Trim)
        _AnalyseStandaard = Trim(AnalyseComboBox.Text.Trim)

        ' Reverse of the Load mapping: "1" for FtpTechniqueRadio, "2" for SftpTechniqueRadio and
        ' "0" for Map.
        _CommunicatieMethode = "0"
        If FtpTechniqueRadio.Checked = True Then
            _CommunicatieMethode = "1"
        End If
        If SftpTechniqueRadio.Checked = True Then
            _CommunicatieMethode = "2"
        End If

        ' The FTP fields are saved whichever method is chosen, so values typed under another mode
        ' persist even with Map selected.
        _FTPPath = Trim(FtpPathTextBox.Text.Trim)
        _FTPUser = Trim(FtpUserTextBox.Text.Trim)
        _FTPPassword = Trim(FtpPasswordTextBox.Text.Trim)
        _FTPFingerprint = Trim(FtpFingerprintTextBox.Text.Trim)
        _FTPAddUserToPath = "0"
        If AddUserToPathCheckBox.Checked = True Then
            _FTPAddUserToPath = "1"
        End If

        rgGetResult.Result = "OK"
        Me.Close()

    End Sub
    ''' <summary>
    ''' Only a sender named "btnAanbodbestand" sets up the dialog's title, filter, target box and
    ''' start path; the other two named cases set nothing.
    ''' </summary>
    Private Sub BUR_Laboratorium(sender As Object, e As EventArgs) Handles AanbodbestandButton.Click

        Dim Titel As String = ""
        Dim StandaardInitPad As String
        Dim sInitPad As String = ""
        Dim sFilter As String
        Dim sSoort As String
        Dim objToets As TextBox


        Dim BUR As Button = sender

        Select Case BUR.Name
            Case "btnStartScript"
            Case "btnTestFTPEnHaalAanbodOp"
            Case "btnAanbodbestand"
                '  Configuratiebestand Documenten
                Titel = "Selecteer het aanbodbestand vanuit uw laboratorium"
                sInitPad = AanbodbestandTextBox.Text
                objToets = AanbodbestandTextBox
                sSoort = "File"
                StandaardInitPad = ""
                ' Splits a path into folder and name: "C:\cfg\lab.xml" gives StandaardInitPad
                ' "C:\cfg\" and sInitPad "lab.xml", while a bare name such as "lab.xml" stays
                ' whole in sInitPad.
                If sInitPad <> "" Then
                    If sInitPad.LastIndexOf("\") > -1 Then
                        StandaardInitPad = sInitPad.Substring(0, sInitPad.LastIndexOf("\") + 1)
                        sInitPad = sInitPad.Substring(sInitPad.LastIndexOf("\") + 1)
                    End If
                End If
                If StandaardInitPad = "" Then
                    StandaardInitPad = TranslationHelper.ReportPath
                End If
                ' Whatever was derived above, the dialog opens in ReportPath. sInitPad still
                ' pre-fills the file name and feeds the unchanged-selection test further down.
                StandaardInitPad = TranslationHelper.ReportPath
                sFilter = "Laboratoriumxml | *.xml"
        End Select


        '''' Hier wordt gecontroleerd of de Directory van de invoer naar het centrale configuratiedirectory verwijst - 
        '''' Zo niet dan wordt het bestand gelijk in dat naar dat centrale configuratiedirectory gekopieerd en in textbox e.d laten weergeven.

        If sSoort = "Map" Then
            Dim map As System.Windows.Forms.FolderBrowserDialog = FolderDialog
            map.Description = Titel
            map.SelectedPath = sInitPad

            If map.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' FormatFolderPath formats the chosen folder before it goes into the box.
                objToets.Text = FtpSessions.AppHelpers.FormatFolderPath(map.SelectedPath)
            End If
            map = Nothing
        Else
            ' f and FileDialog refer to the same dialog. RestoreDirectory puts the process's
            ' current directory back after the dialog closes, and CheckFileExists accepts only
            ' existing files.
            Dim f As System.Windows.Forms.OpenFileDialog = FileDialog
            f.Title = Titel
            f.CheckFileExists = True
            f.Multiselect = False
            f.RestoreDirectory = True
            f.Filter = sFilter
            f.FileName = sInitPad
            f.InitialDirectory = StandaardInitPad

            If FileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                objToets.Text = f.FileName


                If BUR.Name = "btnAanbodbestand" Then
                    Dim oBestand As New Algemeen
                    oBestand.Activation = ""
                    Dim ls_bestand As String = f.FileName.ToString
                    ' The box shows only the name, while ls_bestand keeps the full path for the
                    ' copy below.
                    objToets.Text = oBestand.RemovePath(ls_bestand)

                    If ls_bestand = "" Then
                        GoTo Next1
                    End If

                    ' Re-selecting the pre-filled file (ReportPath plus the name already shown)
                    ' skips the copy and the list reload.
                    If StandaardInitPad & sInitPad = ls_bestand Then
                        GoTo Next1
                    End If


                    ' A file from outside ReportPath (case-insensitive prefix) is copied into it,
                    ' replacing any file of the same name. A copy error is reported and nothing is
                    ' reloaded.
                    If ls_bestand.ToLower.Trim.StartsWith(TranslationHelper.ReportPath.ToLower) = False Then
                        Try

                            File.Copy(ls_bestand, TranslationHelper.ReportPath & oBestand.RemovePath(ls_bestand), True)

                        Catch ex As Exception
                            MsgBox("Aanbodbestand kon niet worden gekopieerd: " & ex.Message, vbInformation, _SoftwareNaam)
                            Exit Sub
                        End Try

                    End If

                    ' Reduced to the bare name, which FillUrgentieAnalyses resolves against
                    ' ReportPath, so the lists are read from the copy in ReportPath.
                    ls_bestand = oBestand.RemovePath(ls_bestand)

                    FillUrgentieAnalyses(ls_bestand)


' Both paths end by putting the saved defaults back into the combos, replacing any selection made
' since the form opened.
Next1:

                    UrgentieComboBox.Text = Trim(_UrgentieStandaard)
                    AnalyseComboBox.Text = Trim(_AnalyseStandaard)
                End If

            End If
            f = Nothing

        End If
    End Sub

    ''' <summary>
    ''' Checks the server fields for the chosen mode, hands them with the laboratory name to an
    ''' Aanbodbestand object and calls HaalAanbodBestandOp. The radio handler disables this button
    ''' for Map, so the non-Sftp branch serves FtpTechniqueRadio.
    ''' </summary>
    Private Sub BUR_Laboratorium_FTP_EN_DOWNLOAD_aanbodbestand(sender As Object, e As EventArgs) Handles TestFtpButton.Click

        If SftpTechniqueRadio.Checked = True Then
            'ftp is gekozen voor
            If FtpPathTextBox.Text.Trim = "" Or _
               FtpUserTextBox.Text.Trim = "" Or _
               FtpFingerprintTextBox.Text.Trim = "" Or _
               FtpPasswordTextBox.Text.Trim = "" Then
                MsgBox("Voor FTP - dienen of server, gebruikersnaam wachtwoord of fingerprint in te vullen", MsgBoxStyle.Information, _SoftwareNaam)
                Exit Sub
            End If

        Else
            If FtpPathTextBox.Text.Trim = "" Or _
                FtpUserTextBox.Text.Trim = "" Or _
                FtpPasswordTextBox.Text.Trim = "" Then
                MsgBox("Voor FTP - dienen of server, gebruikersnaam wachtwoord  in te vullen", MsgBoxStyle.Information, _SoftwareNaam)
                Exit Sub
            End If


            ' Only this branch trims the path and adds a trailing "/", matching what OkButton does
            ' for FtpTechniqueRadio.
            FtpPathTextBox.Text = FtpPathTextBox.Text.Trim
            If FtpPathTextBox.Text <> "" Then
                If FtpPathTextBox.Text.EndsWith("/") = False Then
                    FtpPathTextBox.Text = FtpPathTextBox.Text & "/"

                End If
            End If
        End If


        ' A laboratory name is required because it is passed to the download as Laboratoriumnaam.
        If NaamTextBox.Text = "" Then
            MsgBox("Eerst Laboratoriumnaam invullen", MsgBoxStyle.Information, _SoftwareNaam)
            Exit Sub
        End If

        Dim Bestand As New Algemeen
        Bestand.Activation = ""

        Dim laboratorium As New Aanbodbestand

        With laboratorium
            .Laboratoriumnaam = NaamTextBox.Text
            .DirConfigCentraal = TranslationHelper.ReportPath
            ' Both directory properties get ReportPath. The current textbox values are sent, not
            ' the saved fields.
            .DirConfig = TranslationHelper.ReportPath
            .AanbodBestand = Bestand.RemovePath(AanbodbestandTextBox.Text)
            .AanbodBestandDateTimeStamp = AanbodbestandDateTimeTextBox.Text
            .FTPServer = FtpPathTextBox.Text
            .FTPUser = FtpUserTextBox.Text
            .FTPPassword = FtpPasswordTextBox.Text
            .FTPFingerprint = FtpFingerprintTextBox.Text
            ' "winscp" (SFTP) for the Sftp-named radio; otherwise "FTP".
            .FTPTechnique = "FTP"
            If SftpTechniqueRadio.Checked = True Then
                .FTPTechnique = "winscp"

            End If

            ' This call uses "yes" and "no", while the saved field uses "1" and "0".
            If AddUserToPathCheckBox.Checked = True Then
                .FTPAddUserNameToPath = "yes"
            Else
                .FTPAddUserNameToPath = "no"
            End If

            Dim Resultaat As String = laboratorium.HaalAanbodBestandOp("")

            ' "ERROR-2" gets a plain message, "OK" (a fetched offer) counts as success, and any other
            ' result goes to MeldError.
            If Resultaat = "ERROR-2" Then

                MsgBox("Het aanbodbestand kon niet worden opgehaald. Controleer de gegevens van de server.", vbInformation, _SoftwareNaam)

            Else
                If Resultaat = "OK" Then

                    ' On success, the box, the date-time text and both lists are refreshed from
                    ' the object's AanbodBestand and timestamp, and the combos get the saved
                    ' defaults back. Nothing reaches the fields until OkButton.
                    AanbodbestandTextBox.Text = Bestand.RemovePath(laboratorium.AanbodBestand)

                    AanbodbestandDateTimeTextBox.Text = laboratorium.AanbodBestandDateTimeStamp


                    If AanbodbestandTextBox.Text <> "" Then

                        FillUrgentieAnalyses(AanbodbestandTextBox.Text)
                    End If


                    UrgentieComboBox.Text = Trim(_UrgentieStandaard)
                    AnalyseComboBox.Text = Trim(_AnalyseStandaard)

                    MsgBox("Het aanbodbestand is opgehaald.", MsgBoxStyle.Information, _SoftwareNaam)

                Else
                    ' The product identity values set by the caller go with the raw result text
                    ' into the error report made by MeldError.
                    With Bestand
                        .Activation = ""
                        .SoftwareNaam = _SoftwareNaam
                        .RALVORIABedrijfID = _RALVORIABedrijfID
                        .ProductVersion = _ProductVersion
                        .SerialNumber = _SerialNumber
                        .Company = _Company
                        .MeldError("Fout bij het ophalen van het aanbodbestand", Resultaat, True, 6, 2, True)

                        .FibrecountMode = _FibrecountMode
                    End With
                End If


            End If
        End With
    End Sub


    ''' <summary>
    ''' Reads the XML file into a DataSet and fills UrgentieComboBox from table "urgentieCode" and
    ''' AnalyseComboBox from table "testCode", adding only the codes, not their descriptions. Any
    ''' error while opening or reading is swallowed. A combo is cleared only after reading has
    ''' succeeded, so a missing file leaves both lists as they were.
    ''' </summary>
    Public Sub FillUrgentieAnalyses(ByVal lsAanbodBestandLaboratorium As String)

        Dim ds As DataSet
        Dim dt1 As DataTable

        Dim Fs As FileStream = Nothing

        Try

            ' A value with no backslash is taken as a name inside ReportPath: "lab.xml" opens
            ' ReportPath & "lab.xml", while "C:\cfg\lab.xml" is opened as given.
            If lsAanbodBestandLaboratorium.LastIndexOf("\") < 0 Then
                lsAanbodBestandLaboratorium = TranslationHelper.ReportPath & lsAanbodBestandLaboratorium
            End If
            ' FileMode.Open throws when the file is missing, and the outer Catch takes it before
            ' either combo is cleared.
            Fs = New FileStream(lsAanbodBestandLaboratorium, FileMode.Open)

            ds = New DataSet
            ds.Locale = System.Globalization.CultureInfo.CurrentCulture

            Dim xtr As New XmlTextReader(Fs)
            ' With no resolver, external DTDs and entities referenced by the file are not fetched
            ' while ReadXml builds the tables.
            xtr.XmlResolver = Nothing
            ds.ReadXml(xtr)

            ' Closed here on success. The Finally closes Fs again on every path, which covers
            ' exceptions thrown before this point.
            xtr.Close()
            Fs.Close()


            For Each dt In ds.Tables
                dt.Rows.ToString()
            Next

            'Datatable urgentiecodes
            '
            UrgentieComboBox.Items.Clear()

            ' If the file has no "urgentieCode" table, dt1 is Nothing and reading Rows throws. The
            ' outer Catch then leaves UrgentieComboBox empty and AnalyseComboBox untouched.
            dt1 = ds.Tables("urgentieCode")
            For Each dr In dt1.Rows ' loop through all rows in the table

                Dim CodeUrgentie As String = ""
                Dim WaardeUrgentie As String = ""
                '<urgentieCodes>
                ' <urgentieCode>1</urgentieCode>
                ' <waarde>***EXTREEM URGENT***</waarde>
                '</urgentieCodes>
                Try
                    CodeUrgentie = dr("urgentieCode").ToString
                    WaardeUrgentie = dr("waarde").ToString
                Catch ex As Exception

                End Try


                ' A row needs both a code and a value to be listed, and only the code goes into
                ' the combo.
                If CodeUrgentie <> "" And WaardeUrgentie <> "" Then

                    UrgentieComboBox.Items.Add(CodeUrgentie)

                End If

            Next
            AnalyseComboBox.Items.Clear()

            dt1 = ds.Tables("testCode")

            For Each dr In dt1.Rows ' loop through all rows in the table

                Dim CodeId As Integer = -1
                Dim TestCode As String = ""
                Dim TestCodeOmschrijving As String = ""


                ' Id is converted first, so a row whose Id is missing or not numeric throws before
                ' code is read. That row is skipped even when code and omschrijving are set.
                Try

                    CodeId = CInt(dr("Id"))
                    TestCode = dr("code").ToString
                    TestCodeOmschrijving = dr("omschrijving").ToString

                Catch ex As Exception

                End Try


                If TestCode <> "" And TestCodeOmschrijving <> "" Then

                    AnalyseComboBox.Items.Add(TestCode)

                End If

            Next

        Catch ex As Exception

        Finally
            If Fs IsNot Nothing Then
                Fs.Close()
            End If
        End Try


    End Sub
    ''' <summary>
    ''' Tab and space keystrokes are discarded in these boxes. Pasted text and text set by code are
    ''' handled by the TextChanged handler below.
    ''' </summary>
    Private Sub KeyPressHandlerDigit(sender As Object, e As KeyPressEventArgs) Handles KlantcodeTextBox.KeyPress,
        NaamTextBox.KeyPress, AdresTextBox.KeyPress,
        PostcodeTextBox.KeyPress, PlaatsnaamTextBox.KeyPress,
        NaamRapportTextBox.KeyPress, VestigingIdTextBox.KeyPress,
        KvkNumberTextBox.KeyPress

        If CStr(e.KeyChar) = vbTab Or CStr(e.KeyChar) = " " Then
            e.Handled = True
        End If

    End Sub
    Private Sub KeyPressHandlerReplaceSpaces(sender As Object, e As KeyPressEventArgs)

    End Sub

    Private Sub KeyPressHandlerReplaceTabs(sender As Object, e As KeyPressEventArgs)

    End Sub
    ''' <summary>
    ''' Every keystroke is discarded, so the box changes only through the browse button, the test
    ''' button or code.
    ''' </summary>
    Private Sub NoKeyPress(sender As Object, e As KeyPressEventArgs) Handles AanbodbestandTextBox.KeyPress
        e.Handled = True

    End Sub
    ''' <summary>
    ''' Maps the sender to its box by Name and removes every tab and space, so "Lab A" becomes
    ''' "LabA". Setting Text raises TextChanged again, and that second pass finds nothing to replace
    ''' and stops. The Case strings must match the controls' Name values, so renaming a control
    ''' needs its Case updated too.
    ''' </summary>
    Private Sub MyHandler(sender As Object, e As EventArgs) Handles AanbodbestandTextBox.TextChanged,
        KlantcodeTextBox.TextChanged, NaamTextBox.TextChanged,
        FtpPathTextBox.TextChanged, FtpUserTextBox.TextChanged, FtpPasswordTextBox.TextChanged,
        AdresTextBox.TextChanged, PostcodeTextBox.TextChanged, PlaatsnaamTextBox.TextChanged,
        NaamRapportTextBox.TextChanged, VestigingIdTextBox.TextChanged, KvkNumberTextBox.TextChanged,
        FtpFingerprintTextBox.TextChanged

        Dim BUR As TextBox = sender
        Dim BOXOBJECT As TextBox

        Select Case BUR.Name
            Case "txtNaamRapport"
                BOXOBJECT = NaamRapportTextBox
            Case "txtNaam"
                BOXOBJECT = NaamTextBox
            Case "txtAdres"
                BOXOBJECT = AdresTextBox
            Case "txtPostcode"
                BOXOBJECT = PostcodeTextBox
            Case "txtPlaatsnaam"
                BOXOBJECT = PlaatsnaamTextBox
            Case "txtKlantcode"
                BOXOBJECT = KlantcodeTextBox
            Case "txtAanbodbestand"
                BOXOBJECT = AanbodbestandTextBox
            Case "txtFTPPath"
                BOXOBJECT = FtpPathTextBox
            Case "txtFTPUser"
                BOXOBJECT = FtpUserTextBox
            Case "txtFTPPassword"
                BOXOBJECT = FtpPasswordTextBox

            Case "txtFTPFingerprint"
                BOXOBJECT = FtpFingerprintTextBox

            Case "txtKVKNummer"
                BOXOBJECT = KvkNumberTextBox

            Case "txtVestigingsID"
                BOXOBJECT = VestigingIdTextBox

        End Select

        If BOXOBJECT.Text.IndexOf(vbTab) > -1 Or BOXOBJECT.Text.IndexOf(" ") > -1 Then
            Try
                BOXOBJECT.Text = BOXOBJECT.Text.Replace(vbTab, "")
                BOXOBJECT.Text = BOXOBJECT.Text.Replace(" ", "")
                ' The caret is moved to the end, because replacing Text would otherwise reset it.
                BOXOBJECT.SelectionStart = BOXOBJECT.Text.Length
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Sets labels and enabled states for three modes. SftpTechniqueRadio enables every server
    ''' field and AddUserToPathCheckBox. FtpTechniqueRadio relabels the fields for a directory path
    ''' and disables the fingerprint and AddUserToPathCheckBox. Map disables all of them and the
    ''' test button. The handler runs for the radio being unchecked as well as the one being
    ''' checked, and reads the current state each time, so the last call decides.
    ''' </summary>
    Private Sub UI_Laboratorium_Configuratie_Aanbodbestand_Algemeen(sender As Object, e As EventArgs) Handles SftpTechniqueRadio.CheckedChanged, FtpTechniqueRadio.CheckedChanged, MapTechniqueRadio.CheckedChanged
        If SftpTechniqueRadio.Checked = True Then
            'Groep ftp ingeschakeld
            FtpServerLabel.Text = "FTP-server:"
            FtpUserLabel.Text = "FTP-gebruiker:"
            FtpPasswordLabel.Text = "FTP-wachtwoord:"
            FingerprintLabel.Text = "FTP-fingerprint"
            FtpPasswordLabel.Enabled = True
            FtpPasswordTextBox.Enabled = True
            FtpServerLabel.Enabled = True
            FtpPathTextBox.Enabled = True
            FtpUserLabel.Enabled = True
            FtpUserTextBox.Enabled = True
            FingerprintLabel.Enabled = True
            FtpFingerprintTextBox.Enabled = True
            TestFtpButton.Enabled = True
            AddUserToPathCheckBox.Text = "Naam van gebruiker + voorloopnul als (sub)directory gebruiken (FTP-standaard)"
            AddUserToPathCheckBox.Enabled = True

        Else
            If FtpTechniqueRadio.Checked = True Then
                FtpServerLabel.Text = "Pad van directory:"
                FtpUserLabel.Text = "Gebruikersnaam:"
                FtpPasswordLabel.Text = "Wachtwoord:"
                FingerprintLabel.Text = "FTP-fingerprint (niet nodig): "
                FtpPasswordLabel.Enabled = True
                FtpPasswordTextBox.Enabled = True
                FtpServerLabel.Enabled = True
                FtpPathTextBox.Enabled = True
                FtpUserLabel.Enabled = True
                FtpUserTextBox.Enabled = True
                FingerprintLabel.Enabled = False
                FtpFingerprintTextBox.Enabled = False
                TestFtpButton.Enabled = True
                AddUserToPathCheckBox.Text = "De naam van de gebruiker + voorloopnul als (sub)directory gebruiken"
                AddUserToPathCheckBox.Enabled = False
            Else
                ' Map keeps the last captions and changes only the enabled state. Disabled fields
                ' still hold their text, which OkButton saves.
                FtpPasswordLabel.Enabled = False
                FtpPasswordTextBox.Enabled = False
                FtpServerLabel.Enabled = False
                FtpPathTextBox.Enabled = False
                FtpUserLabel.Enabled = False
                FtpUserTextBox.Enabled = False
                FingerprintLabel.Enabled = False
                FtpFingerprintTextBox.Enabled = False
                TestFtpButton.Enabled = False

                AddUserToPathCheckBox.Enabled = False

            End If

        End If
    End Sub
End Class

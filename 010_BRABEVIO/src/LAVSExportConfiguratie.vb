' Shows and edits the LAVS export settings held by one BRABEVIO_Export instance, for a caller that
' sets Activation, SoftwareNaam, ConfigCentraal and Config before showing it. On Load the dialog
' refuses to open unless Activation was "ActivationRegistry". Otherwise it takes every caption
' from GetTaalTekst, fills the combo boxes with fixed lists, passes the caller's settings to
' mLAVSExport and reads the ini through it, then turns the stored strings into combo indexes.
' btnOK checks the required fields, turns the indexes back into strings on the same instance,
' calls WriteIniLAVS and closes; Cancel closes without writing.
Imports System
Imports System.IO
Imports System.IO.Directory
Imports System.Security.Cryptography
Imports System.Windows.Forms
Imports RALVORIA.General

''' <summary>
''' Settings dialog for the LAVS export. It only works when opened with Activation set to
''' "ActivationRegistry". It reads the LAVS settings through its own BRABEVIO_Export instance and
''' writes them back only from btnOK_Click.
''' </summary>
Public Class LAVSExportConfiguratie
#Region "Form initialisatie"
    ''' <summary>
    ''' Carries one string back to the caller; it is only filled when Load refuses to open, so after
    ''' a normal run Result stays Nothing.
    ''' </summary>
    Public Structure ConfiguratieResult
        Public Result As String
    End Structure
    Private msTekst1 As String
    Private msTekst2 As String
    Private msTekst3 As String
    Private mbStatus As Boolean = False
    Private msLijst1(10) As String
    Private msLijst2(10) As String
    Private msLijst3(10) As String
    Private miIndex As Integer = -1
    Private mbOpgeslagen As Boolean
    Private moIcon As System.Drawing.Icon
    ''' <summary>
    ''' Defaults to False, so the dialog refuses to open unless Activation was set before Load runs.
    ''' </summary>
    Private mbActivatie As Boolean = False
    Private msSoftwareNaam As String = ""
    Private msConfigCentraal As String = ""
    Private msConfig As String = ""
    ''' <summary>
    ''' Returned through GetResult; Load's refusal branch is the only place that writes it.
    ''' </summary>
    Private mResult As LAVSExportConfiguratie.ConfiguratieResult
    ''' <summary>
    ''' Created together with the form and shared by Load and btnOK_Click, so the save works on the
    ''' same instance that ReadIniLAVS filled, including lsEntityConcernedIdType used in validation.
    ''' </summary>
    Private mLAVSExport As BRABEVIO_Export = New BRABEVIO_Export
#End Region
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Public WriteOnly Property Icon() As System.Drawing.Icon
        Set(ByVal Value As System.Drawing.Icon)
            moIcon = Value
        End Set
    End Property
    ''' <summary>
    ''' Any value other than "ActivationRegistry", including Nothing, falls to Case Else and leaves
    ''' the dialog refusing to open.
    ''' </summary>
    Public WriteOnly Property Activation() As String
        Set(ByVal Value As String)
            ' Wordt het scherm geopend vanuit een actief window?
            Select Case Value
                ' Ja
                Case "ActivationRegistry"
                    mbActivatie = True
                    ' Nee
                Case Else
                    mbActivatie = False
            End Select
        End Set
    End Property
    Public WriteOnly Property SoftwareNaam() As String
        Set(ByVal Value As String)
            msSoftwareNaam = Value
        End Set
    End Property
    Public WriteOnly Property ConfigCentraal() As String
        Set(ByVal Value As String)
            msConfigCentraal = Value
        End Set
    End Property
    Public WriteOnly Property Config() As String
        Set(ByVal Value As String)
            msConfig = Value
        End Set
    End Property
    ''' <summary>
    ''' Only meaningful after the form has closed; on refusal Result holds the name of the enum
    ''' member GebruikDLLNietToegestaan.
    ''' </summary>
    Public ReadOnly Property GetResult() As LAVSExportConfiguratie.ConfiguratieResult
        Get
            Return mResult
        End Get
    End Property
    Private Sub LAVSExportConfiguratie_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim liStatus As Integer
        Dim lsWaarde As String

        ' Wordt het scherm geopend vanuit een actief window
        If mbActivatie = False Then
            ' Niet geopend vanuit specifiek window: de weigering gaat terug naar de aanroeper
            mResult.Result = BRABEVIO_Export.EnumResultaatValidatie.GebruikDLLNietToegestaan.ToString
            ' Closing from inside Load ends the dialog before any of the setup in the Else branch
            ' runs, so no ini is read and nothing can be saved.
            Close()
        Else
            ' Alleen configuratie wordt geopend vanuit een activated window
            ' Huidige mappen in variabelen steken
            InstellingenDirectories(liStatus, msConfigCentraal)

            ' Form initialisatie
            mbOpgeslagen = False

            ' Size and centering are set in code; each DoEvents lets pending window messages run,
            ' so centering uses the new size and the title change follows.
            Me.Width = 670
            Me.Height = 513
            System.Windows.Forms.Application.DoEvents()
            CenterToScreen()
            System.Windows.Forms.Application.DoEvents()
            ' The title joins the software name with language text 106; all captions and messages
            ' in this dialog come from GetTaalTekst by number.
            Text = msSoftwareNaam & " - " & GetTaalTekst(106)


            btnOK.Text = GetTaalTekst(107)
            btnCancel.Text = GetTaalTekst(108)
            ' Tab pagina's
            tabAlgemeen1.Text = GetTaalTekst(109)
            tabpageGebruiker.Text = GetTaalTekst(110)
            ' Omschrijvingen invullen
            lblBedrijfsgegevens.Text = GetTaalTekst(111)
            lblKVKNummer.Text = GetTaalTekst(112)
            lblVestigingsID.Text = GetTaalTekst(113)
            ToolTip1.SetToolTip(txtLAVSVestigingsID, GetTaalTekst(114))
            lblNaamOrganisatie.Text = GetTaalTekst(115)
            lblCertificaatgegevens.Text = GetTaalTekst(116)
            lblLocatieCertificaat.Text = GetTaalTekst(117)
            ' CertificateStoreLocation
            With cmbLocatieCertificaat.Items
                .Clear()
                ' Item order matters: index 1 means CurrentUser and index 0 means LocalMachine in
                ' both Load and btnOK_Click.
                .Add("LocalMachine")
                .Add("CurrentUser")
            End With
            lblCertificateStore.Text = GetTaalTekst(118)
            ' CertificateStoreName
            With cmbCertificateStore.Items
                .Clear()
                ' Positions 0 to 7 are tied to the If chains in Load and btnOK_Click; inserting or
                ' moving an item shifts every mapping. Index 0 is saved as "TrustedPublisher".
                .Add("Is undefined")
                .Add("AddressBook")
                .Add("AuthRoot")
                .Add("CertificateAuthority")
                .Add("Disallowed")
                .Add("My")
                .Add("REQUEST")
                .Add("Root")
            End With
            lblFindTypeSubject.Text = GetTaalTekst(119)
            ' CertificateFindMethode
            With cmbFindTypeSubject.Items
                .Clear()
                ' Positions 0 to 10 are tied to the If chains in Load and btnOK_Click, matched by
                ' index and not by the item text. Index 0 is saved as "FindByThumbprint".
                .Add("Is undefined")
                .Add("CertificateSha1Hash")
                .Add("FFindByExtendedKeyUsage")
                .Add("FindByIssuerDistinguishedName")
                .Add("FindByIssuerName")
                .Add("FindByKeyUsage")
                .Add("FindBySerialNumber")
                .Add("FindBySubjectDistinguishedName")
                .Add("FindBySubjectName")
                .Add("FindBySubjectKeyIdentifier")
                .Add("FindByTemplateName")
            End With
            lblSubject.Text = GetTaalTekst(120)
            ' Groepering bedrijfsgegevens
            lblKenmerken.Text = GetTaalTekst(121)
            lblGebruiker.Text = GetTaalTekst(122)
            lblMelding.Text = GetTaalTekst(123)
            lblMeldingContactpersoon.Text = GetTaalTekst(124)

            ' File van LAVS activeren
            mLAVSExport.Activation = "ActivationMenu"
            ' Naam van software meegeven
            mLAVSExport.SoftwareName = msSoftwareNaam
            ' Directory van werkstation configs meegeven
            mLAVSExport.DirConfigCentraal = msConfigCentraal
            ' Directory van gebruiker meegeven
            mLAVSExport.DirConfig = msConfig
            mLAVSExport.GeenMeldingenTonen = False
            mLAVSExport.Voortgangscherm = Nothing
            ' LAVS Ini lezen
            mLAVSExport.ReadIniLAVS()


            ' Any value other than the three named strings, including empty, selects
            ' ProductieViaCertificaat; "ProductieOpen" maps to ProductieViaOpen.
            If mLAVSExport.lsTypeVerbindingMaken = "InrichtingViaCertificaat" Then
                mLAVSExport.SelectEndPointAddress = BRABEVIO_Export.UseEndPointAddress.InrichtingViaCertificaat
            ElseIf mLAVSExport.lsTypeVerbindingMaken = "InrichtingOpen" Then
                mLAVSExport.SelectEndPointAddress = BRABEVIO_Export.UseEndPointAddress.InrichtingOpen
            ElseIf mLAVSExport.lsTypeVerbindingMaken = "ProductieOpen" Then
                mLAVSExport.SelectEndPointAddress = BRABEVIO_Export.UseEndPointAddress.ProductieViaOpen
            Else
                mLAVSExport.SelectEndPointAddress = BRABEVIO_Export.UseEndPointAddress.ProductieViaCertificaat
            End If
            txtKVKNummer.Text = mLAVSExport.lsEntityConcernedIdRaw
            txtLAVSVestigingsID.Text = mLAVSExport.lsEntitityConcernedSubIdRaw
            txtOrgtxtNaamOrganisatie.Text = mLAVSExport.lsLAVSExportOrganisatie

            lsWaarde = mLAVSExport.lsCertificateStorelocation
            ' A value matches either exactly or after removing spaces and lowercasing, so "Current
            ' User" also selects index 1; anything else selects LocalMachine.
            If lsWaarde = "CurrentUser" Or lsWaarde.Replace(" ", "").ToLower() = "currentuser" Then
                cmbLocatieCertificaat.SelectedIndex = 1
            Else
                cmbLocatieCertificaat.SelectedIndex = 0
            End If

            lsWaarde = mLAVSExport.lsCertificateStoreName
            ' Uses the same matching, e.g. "Auth Root" becomes "authroot" and selects index 2.
            ' "TrustedPublisher", which btnOK_Click saves for index 0, matches no branch and comes
            ' back as index 0, so a save and reload keep the same selection.
            If lsWaarde = "AddressBook" Or lsWaarde.Replace(" ", "").ToLower() = "ADDRESSBOOK".ToLower() Then
                cmbCertificateStore.SelectedIndex = 1
            ElseIf lsWaarde = "AuthRoot" Or lsWaarde.Replace(" ", "").ToLower() = "AUTHROOT".ToLower() Then
                cmbCertificateStore.SelectedIndex = 2
            ElseIf lsWaarde = "CertificateAuthority" Or lsWaarde.Replace(" ", "").ToLower() = "CERTIFICATEAUTHORITY".ToLower() Then
                cmbCertificateStore.SelectedIndex = 3
            ElseIf lsWaarde = "Disallowed" Or lsWaarde.Replace(" ", "").ToLower() = "DISALLOWED".ToLower() Then
                cmbCertificateStore.SelectedIndex = 4
            ElseIf lsWaarde = "My" Or lsWaarde.Replace(" ", "").ToLower() = "MY".ToLower() Then
                cmbCertificateStore.SelectedIndex = 5
            ElseIf lsWaarde = "REQUEST" Or lsWaarde.Replace(" ", "").ToLower() = "Request".ToLower() Then
                cmbCertificateStore.SelectedIndex = 6
            ElseIf lsWaarde = "Root" Or lsWaarde.Replace(" ", "").ToLower() = "ROOT".ToLower() Then
                cmbCertificateStore.SelectedIndex = 7
            Else
                cmbCertificateStore.SelectedIndex = 0
            End If

            lsWaarde = mLAVSExport.lsCertificateFindTypeSubjectName
            ' Uses the same matching; "FindByThumbprint", saved for index 0, matches no branch and
            ' reloads as index 0.
            If lsWaarde = "CertificateSha1Hash" Or lsWaarde.Replace(" ", "").ToLower() = "CERTIFICATESHA1HASH".ToLower() Then
                cmbFindTypeSubject.SelectedIndex = 1
            ElseIf lsWaarde = "FindByExtendedKeyUsage" Or lsWaarde.Replace(" ", "").ToLower() = "FINDBYEXTENDEDKEYUSAGE".ToLower() Then
                cmbFindTypeSubject.SelectedIndex = 2
            ElseIf lsWaarde = "FindByIssuerDistinguishedName" Or lsWaarde.Replace(" ", "").ToLower() = "FINDBYISSUERDISTINGUISHEDNAME".ToLower() Then
                cmbFindTypeSubject.SelectedIndex = 3
            ElseIf lsWaarde = "FindByIssuerName" Or lsWaarde.Replace(" ", "").ToLower() = "FINDBYISSUERNAME".ToLower() Then
                cmbFindTypeSubject.SelectedIndex = 4
            ElseIf lsWaarde = "FindByKeyUsage" Or lsWaarde.Replace(" ", "").ToLower() = "FINDBYKEYUSAGE".ToLower() Then
                cmbFindTypeSubject.SelectedIndex = 5
            ElseIf lsWaarde = "FindBySerialNumber" Or lsWaarde.Replace(" ", "").ToLower() = "FINDBYSERIALNUMBER".ToLower() Then
                cmbFindTypeSubject.SelectedIndex = 6
            ElseIf lsWaarde = "FindBySubjectDistinguishedName" Or lsWaarde.Replace(" ", "").ToLower() = "FINDBYSUBJECTDISTINGUISHEDNAME".ToLower() Then
                cmbFindTypeSubject.SelectedIndex = 7
            ElseIf lsWaarde = "FindBySubjectName" Or lsWaarde.Replace(" ", "").ToLower() = "FINDBYSUBJECTNAME".ToLower() Then
                cmbFindTypeSubject.SelectedIndex = 8
            ElseIf lsWaarde = "FindBySubjectKeyIdentifier" Or lsWaarde.Replace(" ", "").ToLower() = "FINDBYSUBJECTKEYIDENTIFIER".ToLower() Then
                cmbFindTypeSubject.SelectedIndex = 9
            ElseIf lsWaarde = "FindByTemplateName" Or lsWaarde.Replace(" ", "").ToLower() = "FINDBYTEMPLATENAME".ToLower() Then
                cmbFindTypeSubject.SelectedIndex = 10
            Else
                cmbFindTypeSubject.SelectedIndex = 0
            End If
            txtSubject.Text = mLAVSExport.lsCertificateFindValue
            txtGebruiker.Text = mLAVSExport.lsLAVSExportGebruiker
            txtMeldingContactpersoon.Text = mLAVSExport.lsLAVSMeldingContactpersoon
        End If
    End Sub
#Region "Configuratie vullen met waarden"
    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, which shows a message, switches
    ''' to the tab of that field and focuses it; in that case nothing is written and the form stays
    ''' open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lbGelukt As Boolean = False

        ' Toon cursor inactief
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        If txtKVKNummer.Text = "" Then
            MsgBox(GetTaalTekst(100), MsgBoxStyle.Information, msSoftwareNaam)
            TabControl1.SelectedTab = tabAlgemeen1
            If txtKVKNummer.CanFocus = True Then txtKVKNummer.Focus()
        ElseIf ControleerEntityId(txtKVKNummer.Text, mLAVSExport.lsEntityConcernedIdType) = "00000040" Then
            MsgBox(GetTaalTekst(99), MsgBoxStyle.Information, msSoftwareNaam)
            TabControl1.SelectedTab = tabAlgemeen1
            If txtKVKNummer.CanFocus = True Then txtKVKNummer.Focus()
        ElseIf txtOrgtxtNaamOrganisatie.Text = "" Then
            MsgBox(GetTaalTekst(101), MsgBoxStyle.Information, msSoftwareNaam)
            TabControl1.SelectedTab = tabAlgemeen1
            If txtOrgtxtNaamOrganisatie.CanFocus = True Then txtOrgtxtNaamOrganisatie.Focus()
        ElseIf txtSubject.Text = "" Then
            MsgBox(GetTaalTekst(103), MsgBoxStyle.Information, msSoftwareNaam)
            TabControl1.SelectedTab = tabAlgemeen1
            If txtSubject.CanFocus = True Then txtSubject.Focus()
        ElseIf txtGebruiker.Text = "" Then
            MsgBox(GetTaalTekst(104), MsgBoxStyle.Information, msSoftwareNaam)
            TabControl1.SelectedTab = tabpageGebruiker
            If txtGebruiker.CanFocus = True Then txtGebruiker.Focus()
        ElseIf txtMeldingContactpersoon.Text = "" Then
            MsgBox(GetTaalTekst(105), MsgBoxStyle.Information, msSoftwareNaam)
            TabControl1.SelectedTab = tabpageGebruiker
            If txtMeldingContactpersoon.CanFocus = True Then txtMeldingContactpersoon.Focus()
        Else
            ' Fields are copied onto the instance first; WriteIniLAVS below writes them all at
            ' once.
            mLAVSExport.lsEntityConcernedIdRaw = txtKVKNummer.Text
            mLAVSExport.lsEntitityConcernedSubIdRaw = txtLAVSVestigingsID.Text
            mLAVSExport.lsLAVSExportOrganisatie = txtOrgtxtNaamOrganisatie.Text
            ' Mirrors the mapping in Load: index 1 is CurrentUser, and index 0 or no selection is
            ' LocalMachine.
            If cmbLocatieCertificaat.SelectedIndex = 1 Then
                mLAVSExport.lsCertificateStorelocation = "CurrentUser"
            Else
                mLAVSExport.lsCertificateStorelocation = "LocalMachine"
            End If
            ' Index to string mapping for the store name; it must stay in step with the item list
            ' and the matching in Load.
            If cmbCertificateStore.SelectedIndex = 1 Then
                mLAVSExport.lsCertificateStoreName = "AddressBook"
            ElseIf cmbCertificateStore.SelectedIndex = 2 Then
                mLAVSExport.lsCertificateStoreName = "AuthRoot"
            ElseIf cmbCertificateStore.SelectedIndex = 3 Then
                mLAVSExport.lsCertificateStoreName = "CertificateAuthority"
            ElseIf cmbCertificateStore.SelectedIndex = 4 Then
                mLAVSExport.lsCertificateStoreName = "Disallowed"
            ElseIf cmbCertificateStore.SelectedIndex = 5 Then
                mLAVSExport.lsCertificateStoreName = "My"
            ElseIf cmbCertificateStore.SelectedIndex = 6 Then
                mLAVSExport.lsCertificateStoreName = "REQUEST"
            ElseIf cmbCertificateStore.SelectedIndex = 7 Then
                mLAVSExport.lsCertificateStoreName = "Root"
            Else
                ' Reached for index 0 ("Is undefined") or no selection, so an undefined store is
                ' stored as "TrustedPublisher".
                mLAVSExport.lsCertificateStoreName = "TrustedPublisher"
            End If
            ' Index to string mapping for the find type; it must stay in step with the item list
            ' and the matching in Load.
            If cmbFindTypeSubject.SelectedIndex = 1 Then
                mLAVSExport.lsCertificateFindTypeSubjectName = "CertificateSha1Hash"
            ElseIf cmbFindTypeSubject.SelectedIndex = 2 Then
                mLAVSExport.lsCertificateFindTypeSubjectName = "FindByExtendedKeyUsage"
            ElseIf cmbFindTypeSubject.SelectedIndex = 3 Then
                mLAVSExport.lsCertificateFindTypeSubjectName = "FindByIssuerDistinguishedName"
            ElseIf cmbFindTypeSubject.SelectedIndex = 4 Then
                mLAVSExport.lsCertificateFindTypeSubjectName = "FindByIssuerName"
            ElseIf cmbFindTypeSubject.SelectedIndex = 5 Then
                mLAVSExport.lsCertificateFindTypeSubjectName = "FindByKeyUsage"
            ElseIf cmbFindTypeSubject.SelectedIndex = 6 Then
                mLAVSExport.lsCertificateFindTypeSubjectName = "FindBySerialNumber"
            ElseIf cmbFindTypeSubject.SelectedIndex = 7 Then
                mLAVSExport.lsCertificateFindTypeSubjectName = "FindBySubjectDistinguishedName"
            ElseIf cmbFindTypeSubject.SelectedIndex = 8 Then
                mLAVSExport.lsCertificateFindTypeSubjectName = "FindBySubjectName"
            ElseIf cmbFindTypeSubject.SelectedIndex = 9 Then
                mLAVSExport.lsCertificateFindTypeSubjectName = "FindBySubjectKeyIdentifier"
            ElseIf cmbFindTypeSubject.SelectedIndex = 10 Then
                mLAVSExport.lsCertificateFindTypeSubjectName = "FindByTemplateName"
            Else
                ' Reached for index 0 ("Is undefined") or no selection, so an undefined find type
                ' is stored as "FindByThumbprint".
                mLAVSExport.lsCertificateFindTypeSubjectName = "FindByThumbprint"
            End If
            mLAVSExport.lsCertificateFindValue = txtSubject.Text
            mLAVSExport.lsLAVSExportGebruiker = txtGebruiker.Text
            mLAVSExport.lsLAVSMeldingContactpersoon = txtMeldingContactpersoon.Text
            ' Called only after every field is assigned; mbOpgeslagen becomes True only after this
            ' call has returned.
            mLAVSExport.WriteIniLAVS()
            mbOpgeslagen = True
            Close()
        End If
    End Sub
#End Region
#Region "Einde van scherm configuratie"
    ''' <summary>
    ''' Closes without calling WriteIniLAVS, so edits are dropped and mResult keeps its value.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub
#End Region

    Private Sub btnLAVSCommunicatieStatus_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLAVSCommunicatieStatus.Click
        ' Step 1: aanmaken van de service provider
        Dim loVoortgang As Voortgang = New Voortgang
        ' A new BRABEVIO_Export is created here instead of using mLAVSExport. Only the software
        ' name and the two directories go to the query, not the values typed in this dialog.
        Dim LAVSProvider As BRABEVIO_Export = New BRABEVIO_Export
        Dim ReturnCode As String
        Dim ReturnCodes As String()
        ' Ophalen status LAVS
        ReturnCode = "0"
        ReturnCodes = Nothing
        ' The software name and both directories are taken from the dialog's fields at the time of
        ' the click, so the caller's properties must already be set.
        If LAVSProvider.LAVSStatusOpvragen("", ReturnCode, 0, ReturnCodes, loVoortgang, msSoftwareNaam, msConfigCentraal, msConfig, False, _
          "BRABEVIO.LAVSExportVrijevelden") = "0" Then
            ' Opvraag gelukt
        End If
    End Sub
End Class

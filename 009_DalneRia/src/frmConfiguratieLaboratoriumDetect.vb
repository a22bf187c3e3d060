' Dialog for editing one laboratory record and its webservice login. The caller sets the
' write-only and read/write properties, shows the form, and after it closes reads the properties
' back and checks GetResult.Result to see how it closed. Load refuses to run unless Activation was
' set to the matching string. Otherwise it positions the form, fills captions through
' mAlgemeen.TEKST with the shared FileTransferHelpers.Entries table, and copies the fields into
' the controls. btnOK validates the controls and writes them back to the fields. btnTestWebservice
' calls GetAnalyseResultaat with the typed credentials, and ValidateServerCertificate reports the
' certificate outcome through the shared CertificaatStatus.
Imports MelleRia

Public Class frmConfiguratieLaboratoriumDetect

    ''' <summary>
    ''' Carries the closing state as a single string. Load sets it to one of two values, btnOK sets
    ''' a third, so a caller can tell a completed OK apart from a refused or cancelled dialog.
    ''' </summary>
    Public Structure ConfiguratieResult
        Dim Result As String
    End Structure

#Region "Variabelen"
    Private mFont As Font
    Private mNaam As String
    Private mAnalyseMateriaalStandaard As String
    Private mAnalyseLuchtStandaard As String
    Private mWebserviceUser As String
    Private mWebservicePassword As String
    ''' <summary>
    ''' Stays False unless the Activation setter receives exactly the expected localized string;
    ''' Load checks it first and closes the form at once when it is False.
    ''' </summary>
    Private mActivated As Boolean = False
    Private mSoftwareNaam As String = ""
    Private mConfigCentraal As String
    Private mNamenLabsGebruikt As String = ""
    Private mRemoteAddressActive As String = ""
#End Region

#Region "Properties"

    ''' <summary>
    ''' Shared rather than per instance because the static certificate callback writes it.
    ''' btnTestWebservice resets it before each call and reads it back in the catch block.
    ''' </summary>
    Private Shared Property CertificaatStatus As String

    ''' <summary>
    ''' Returns the structure by value, so a caller gets a snapshot and cannot change the form's own
    ''' result.
    ''' </summary>
    Public ReadOnly Property GetResult As ConfiguratieResult
        Get
            Return mResult
        End Get
    End Property

    ''' <summary>
    ''' Any other value, including Nothing, clears the flag, so the last assignment decides
    ''' activation.
    ''' </summary>
    Public WriteOnly Property Activation As String
        Set(strX As String)
            If strX = Localization.ModuleLoader.GetStringById(19080) Then
                mActivated = True
            Else
                mActivated = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' The names of labs already in use, compared by btnOK against the new name to reject
    ''' duplicates; an empty value turns that check off.
    ''' </summary>
    Public WriteOnly Property NamenLabsGebruikt As String
        Set(strX As String)
            mNamenLabsGebruikt = strX
        End Set
    End Property

    ''' <summary>
    ''' Address used to build the EndpointAddress in btnTestWebservice; an invalid address fails
    ''' there, inside its own Try.
    ''' </summary>
    Public WriteOnly Property RemoteAddressActive As String
        Set(strX As String)
            mRemoteAddressActive = strX
        End Set
    End Property

    Public WriteOnly Property SoftwareNaam As String
        Set(strX As String)
            mSoftwareNaam = strX
        End Set
    End Property

    Public WriteOnly Property ConfigCentraal As String
        Set(strX As String)
            mConfigCentraal = strX
        End Set
    End Property

    Public WriteOnly Property SetFont As System.Drawing.Font
        Set(fX As System.Drawing.Font)
            mFont = fX
        End Set
    End Property

    Public Property Naam As String
        Get
            Return mNaam
        End Get
        Set(strNaam As String)
            mNaam = strNaam
        End Set
    End Property

    Public Property AnalyseMateriaalStandaard As String
        Get
            Return mAnalyseMateriaalStandaard
        End Get
        Set(strAnalyseMateriaalStandaard As String)
            mAnalyseMateriaalStandaard = strAnalyseMateriaalStandaard
        End Set
    End Property

    Public Property AnalyseLuchtStandaard As String
        Get
            Return mAnalyseLuchtStandaard
        End Get
        Set(strAnalyseLuchtStandaard As String)
            mAnalyseLuchtStandaard = strAnalyseLuchtStandaard
        End Set
    End Property

    Public Property WebserviceUser As String
        Get
            Return mWebserviceUser
        End Get
        Set(strWebserviceUser As String)
            mWebserviceUser = strWebserviceUser
        End Set
    End Property

    Public Property WebservicePassword As String
        Get
            Return mWebservicePassword
        End Get
        Set(strWebservicePassword As String)
            mWebservicePassword = strWebservicePassword
        End Set
    End Property

    ''' <summary>
    ''' Supplies the localized captions and messages through TEKST(index, Entries, fallback).
    ''' </summary>
    Private mAlgemeen As Algemeen
    ''' <summary>
    ''' The four start values default to -1 in New; Load centers the form when any of them is still
    ''' -1.
    ''' </summary>
    Private mStartPositionX As Integer
    Private mStartWidth As Integer
    Private mStartPositionY As Integer
    Private mStartHeight As Integer

    ''' <summary>
    ''' Read by the caller through GetResult once the form has closed.
    ''' </summary>
    Private mResult As ConfiguratieResult

    Public WriteOnly Property StartPositionX As Integer
        Set(iX As Integer)
            mStartPositionX = iX
        End Set
    End Property

    Public WriteOnly Property StartPositionY As Integer
        Set(iY As Integer)
            mStartPositionY = iY
        End Set
    End Property

    Public WriteOnly Property StartWidth As Integer
        Set(iW As Integer)
            mStartWidth = iW
        End Set
    End Property
    Public WriteOnly Property StartHeight As Integer
        Set(iH As Integer)
            mStartHeight = iH
        End Set
    End Property

    Private mNaamRapport As String
    Public Property NaamRapport As String
        Get
            Return mNaamRapport
        End Get
        Set(strNaamRapport As String)
            mNaamRapport = strNaamRapport
        End Set
    End Property

    Private mAdres As String
    Public Property Adres As String
        Get
            Return mAdres
        End Get
        Set(strAdres As String)
            mAdres = strAdres
        End Set
    End Property

    Private mPostcode As String
    Public Property Postcode As String
        Get
            Return mPostcode
        End Get
        Set(strPostcode As String)
            mPostcode = strPostcode
        End Set
    End Property

    Private mPlaatsnaam As String
    Public Property Plaatsnaam As String
        Get
            Return mPlaatsnaam
        End Get
        Set(strPlaatsnaam As String)
            mPlaatsnaam = strPlaatsnaam
        End Set
    End Property

    Private mDefaultLabo As String
    Public Property DefaultLabo As String
        Get
            Return mDefaultLabo
        End Get
        Set(strDefaultLabo As String)
            mDefaultLabo = strDefaultLabo
        End Set
    End Property

    Private mKVKNummer As String
    Public Property KVKNummer As String
        Get
            Return mKVKNummer
        End Get
        Set(strKVKNummer As String)
            mKVKNummer = strKVKNummer
        End Set
    End Property

    Private mVestigingID As String
    Public Property VestigingID As String
        Get
            Return mVestigingID
        End Get
        Set(strVestigingID As String)
            mVestigingID = strVestigingID
        End Set
    End Property

    ''' <summary>
    ''' The lab record's setting that the program passes in and reads back (012 Configuratie.7);
    ''' the form has no field for it, so it comes back unchanged.
    ''' </summary>
    Public Property VoegRuimtenaamToe As String
#End Region

#Region "Subs"
    Public Sub New()

        ' Dit aanroep is vereist door de Windows Form Designer.
        InitializeComponent()

        ' Voeg eventuele initialisaties toe na de InitializeComponent() aanroep.
        mAlgemeen = New Algemeen
        ' -1 marks "not supplied", so a caller that sets only some of the four still gets a
        ' centered form.
        mStartPositionX = -1
        mStartWidth = -1
        mStartPositionY = -1
        mStartHeight = -1

    End Sub

    Private Sub frmConfiguratieLaboratoriumDetect_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        ' Closing inside Load ends the dialog before it is shown, with the result set to the
        ' refusal value.
        If mActivated <> True Then
            mResult.Result = Localization.ModuleLoader.GetStringById(19140)
            Me.Close()
        Else
            System.Windows.Forms.Application.DoEvents()

            ' Or evaluates all four tests; a single -1 is enough to center.
            If mStartPositionY = -1 Or mStartPositionX = -1 Or mStartWidth = -1 Or mStartHeight = -1 Then
                Me.CenterToScreen()
            Else
                ' Centers horizontally over the caller's area: X=100, width 800, form width 400
                ' gives Left = 100 + 200 = 300. The division yields a Double that is rounded when
                ' assigned, so an odd difference of 401 gives 200.5, which rounds to 200.
                Me.Left = mStartPositionX + (mStartWidth - Me.Width) / 2
                Me.Top = mStartPositionY
            End If

            System.Windows.Forms.Application.DoEvents()

            Dim iIndex As Integer
            mAlgemeen.Activation = Localization.ModuleLoader.GetStringById(19166)

            ' Called before the first read of FileTransferHelpers.Entries in this form; every
            ' TEKST lookup below takes Entries as its table.
            Utilities.FileTransferHelpers.SyncEntriesFile(iIndex, mConfigCentraal)

            ' Preset to a non-OK value, so every exit other than btnOK (Quit, the window close
            ' box) leaves this value for the caller.
            mResult.Result = Localization.ModuleLoader.GetStringById(19232)
            ' mSoftwareNaam is the title of every message box on the form, so it gets a default
            ' when the caller left it empty.
            If mSoftwareNaam = "" Then mSoftwareNaam = Localization.ModuleLoader.GetStringById(19244)

            Me.Text = mAlgemeen.TEKST(1, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19316))

            Me.btnOK.Text = mAlgemeen.TEKST(2, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19322))
            Me.btnQuit.Text = mAlgemeen.TEKST(3, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19328))

            Me.Label3.Text = mAlgemeen.TEKST(4, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19334))
            Me.lblLaboratoriumHead1.Text = mAlgemeen.TEKST(5, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19340))

            Me.Label5.Text = mAlgemeen.TEKST(6, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19346))
            Me.Label6.Text = mAlgemeen.TEKST(7, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19352))

            Me.Label9.Text = mAlgemeen.TEKST(8, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19358))
            Me.Label1.Text = mAlgemeen.TEKST(9, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19364))

            Me.btnTestWebservice.Text = mAlgemeen.TEKST(10, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19370))

            ' VB compares Nothing as equal to "", so an unset name also receives the localized
            ' default.
            If mNaam = "" Then mNaam = mAlgemeen.TEKST(19, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19376))

            ' If SetFont was never called, mFont is Nothing and the form falls back to its
            ' inherited font.
            Me.Font = mFont
            Me.cmbAnalyseMateriaalStandaard.Items.Clear()
            Me.cmbAnalyseLuchtStandaard.Items.Clear()
            ' Element 0 of the returned array is skipped. For {x, "A", "B"} both lists get "A",
            ' "B" and a trailing blank item that lets the user clear the choice. With one element
            ' or none, both lists stay empty.
            Dim strMethoden() As String = Utilities.FileTransferHelpers.GetAnalyseMethodNames
            If strMethoden.Length > 1 Then
                For i As Integer = 1 To strMethoden.Length - 1
                    Me.cmbAnalyseMateriaalStandaard.Items.Add(strMethoden(i))
                    Me.cmbAnalyseLuchtStandaard.Items.Add(strMethoden(i))
                Next i
                Me.cmbAnalyseMateriaalStandaard.Items.Add("")
                Me.cmbAnalyseLuchtStandaard.Items.Add("")
            End If

            ' VB's Trim returns "" for Nothing, so unset string fields load as empty boxes.
            Me.txtNaam.Text = Trim(mNaam)

            Me.txtNaamRapport.Text = Trim(mNaamRapport)
            Me.txtAdres.Text = Trim(mAdres)
            Me.txtPostcode.Text = Trim(mPostcode)
            Me.txtPlaatsnaam.Text = Trim(mPlaatsnaam)
            ' The box is ticked only when the stored value equals one specific localized string;
            ' btnOK writes back one of two strings depending on the tick.
            Me.chkGebruikNAWAlsStandaardrapportage.Checked = False
            If mDefaultLabo = Localization.ModuleLoader.GetStringById(19382) Then Me.chkGebruikNAWAlsStandaardrapportage.Checked = True
            Me.txtKVKNummer.Text = Trim(mKVKNummer)
            Me.txtVestigingsID.Text = Trim(mVestigingID)

            Me.cmbAnalyseMateriaalStandaard.Text = ""
            Me.cmbAnalyseLuchtStandaard.Text = ""
            ' Exceptions from setting a stored default that the list cannot take are swallowed, so
            ' a stale method name cannot stop the form from loading.
            Try
                Me.cmbAnalyseMateriaalStandaard.Text = Trim(mAnalyseMateriaalStandaard)
            Catch ex As Exception
            End Try
            Try
                Me.cmbAnalyseLuchtStandaard.Text = Trim(mAnalyseLuchtStandaard)
            Catch ex As Exception
            End Try
            Me.txtWebserviceUser.Text = Trim(mWebserviceUser)
            Me.txtWebservicePassword.Text = Trim(mWebservicePassword)

        End If

    End Sub

    Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnQuit.Click

        ' Answering No keeps the form open. Yes closes it without touching mResult, so the caller
        ' sees the value set in Load and the fields keep their original values.
        If MsgBox(mAlgemeen.TEKST(11, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19388)), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, mSoftwareNaam) = MsgBoxResult.No Then
        Else
            Me.Close()
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click

        Dim strLabs As String

        ' Checks run in a fixed order (name, duplicate name, user, password, report name, address,
        ' town) and stop at the first failure. Postcode, chamber number and establishment ID are
        ' optional.
        If Me.txtNaam.Text.Trim = "" Then
            MsgBox(mAlgemeen.TEKST(12, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19394)), MsgBoxStyle.Information, mSoftwareNaam)
            Exit Sub
        End If

        ' And evaluates both sides; the check is skipped when the list is empty or holds the one
        ' localized value the code compares against.
        If mNamenLabsGebruikt <> "" And mNamenLabsGebruikt <> Localization.ModuleLoader.GetStringById(19400) Then
            strLabs = Localization.ModuleLoader.GetStringById(19406) & mNamenLabsGebruikt
            ' Prefixes the list with a separator and searches it, lowercased, for the trimmed and
            ' lowercased name wrapped in separators, so only a whole list entry matches, not a
            ' part of a longer name.
            If strLabs.ToLower.IndexOf(Localization.ModuleLoader.GetStringById(19412) & Me.txtNaam.Text.Trim.ToLower & Localization.ModuleLoader.GetStringById(19418)) > -1 Then
                MsgBox(mAlgemeen.TEKST(13, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19424)), MsgBoxStyle.Information, mSoftwareNaam)
                Exit Sub
            End If
        End If

        If Me.txtWebserviceUser.Text.Trim = "" Then
            MsgBox(mAlgemeen.TEKST(14, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19430)), MsgBoxStyle.Information, mSoftwareNaam)
            Exit Sub
        End If

        If Me.txtWebservicePassword.Text.Trim = "" Then
            MsgBox(mAlgemeen.TEKST(15, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19436)), MsgBoxStyle.Information, mSoftwareNaam)
            Exit Sub
        End If

        If Me.txtNaamRapport.Text.Trim = "" Then
            MsgBox(mAlgemeen.TEKST(100, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19442)), MsgBoxStyle.Information, mSoftwareNaam)
            ' A Focus failure is ignored; the validation message has already been shown and the
            ' method still exits.
            On Error Resume Next
            txtNaamRapport.Focus()
            On Error GoTo 0
            Exit Sub
        End If

        If Me.txtAdres.Text.Trim = "" Then
            MsgBox(mAlgemeen.TEKST(101, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19448)), MsgBoxStyle.Information, mSoftwareNaam)
            On Error Resume Next
            txtAdres.Focus()
            On Error GoTo 0
            Exit Sub
        End If

        If Me.txtPlaatsnaam.Text.Trim = "" Then
            MsgBox(mAlgemeen.TEKST(102, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19454)), MsgBoxStyle.Information, mSoftwareNaam)
            On Error Resume Next
            txtPlaatsnaam.Focus()
            On Error GoTo 0
            Exit Sub
        End If

        ' The fields change only after every check has passed, so a rejected OK leaves the
        ' caller's values untouched.
        mNaam = Trim(Me.txtNaam.Text.Trim)
        mNaamRapport = Trim(Me.txtNaamRapport.Text)
        mAdres = Trim(Me.txtAdres.Text)
        mPostcode = Trim(Me.txtPostcode.Text)
        mPlaatsnaam = Trim(Me.txtPlaatsnaam.Text)
        mDefaultLabo = Localization.ModuleLoader.GetStringById(19460)
        If Me.chkGebruikNAWAlsStandaardrapportage.Checked Then mDefaultLabo = Localization.ModuleLoader.GetStringById(19466)
        mKVKNummer = Trim(Me.txtKVKNummer.Text)
        mVestigingID = Trim(Me.txtVestigingsID.Text)

        mAnalyseMateriaalStandaard = Trim(Me.cmbAnalyseMateriaalStandaard.Text.Trim)
        mAnalyseLuchtStandaard = Trim(Me.cmbAnalyseLuchtStandaard.Text.Trim)
        mWebserviceUser = Trim(Me.txtWebserviceUser.Text.Trim)
        mWebservicePassword = Trim(Me.txtWebservicePassword.Text.Trim)
        ' Set just before Close; this is the only place the OK result is written.
        mResult.Result = Localization.ModuleLoader.GetStringById(19472)

        Me.Close()

    End Sub

    Private Sub btnTestWebservice_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTestWebservice.Click

        ' Uses the textbox contents rather than the saved fields, so the login can be tested
        ' before OK is pressed.
        If Me.txtWebserviceUser.Text.Trim = "" Or Me.txtWebservicePassword.Text.Trim = "" Then
            MsgBox(mAlgemeen.TEKST(14, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19480)), MsgBoxStyle.Information, mSoftwareNaam)
            Exit Sub
        End If

        ' The wait cursor is reset to the default on every exit path below, before any message is
        ' shown.
        Cursor.Current = Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()

        ' Each construction step has its own Try, so the message shows which stage failed with the
        ' exception text around it.
        Dim request As DetectWebserviceKoppeling.AnalyseResultaatRequest

        Try
            request = New DetectWebserviceKoppeling.AnalyseResultaatRequest
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            System.Windows.Forms.Application.DoEvents()
            MsgBox(mAlgemeen.TEKST(16, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19486)) & Localization.ModuleLoader.GetStringById(19492) & ex.Message.ToString & Localization.ModuleLoader.GetStringById(19498), MsgBoxStyle.Information, mSoftwareNaam)
            Exit Sub
        End Try
        With request
            Try
                ' The request carries a fixed identifier parsed from a localized string; a
                ' malformed value fails here rather than at the service.
                .AanvraagId = New Guid(Localization.ModuleLoader.GetStringById(19514))
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                System.Windows.Forms.Application.DoEvents()
                MsgBox(mAlgemeen.TEKST(16, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19590)) & Localization.ModuleLoader.GetStringById(19596) & ex.Message.ToString & Localization.ModuleLoader.GetStringById(19602), MsgBoxStyle.Information, mSoftwareNaam)
                Exit Sub
            End Try
        End With
        Dim endpoint As System.ServiceModel.EndpointAddress
        Try
            endpoint = New System.ServiceModel.EndpointAddress(mRemoteAddressActive)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            System.Windows.Forms.Application.DoEvents()
            MsgBox(mAlgemeen.TEKST(16, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19618)) & Localization.ModuleLoader.GetStringById(19624) & ex.Message.ToString & Localization.ModuleLoader.GetStringById(19630), MsgBoxStyle.Information, mSoftwareNaam)
            Exit Sub
        End Try
        Dim client As DetectWebserviceKoppeling.LabuitwisselingClient
        Try
            ' The first argument names an endpoint configuration and the second overrides its
            ' address with mRemoteAddressActive.
            client = New DetectWebserviceKoppeling.LabuitwisselingClient(Localization.ModuleLoader.GetStringById(19646), endpoint)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            System.Windows.Forms.Application.DoEvents()
            MsgBox(mAlgemeen.TEKST(16, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19676)) & Localization.ModuleLoader.GetStringById(19682) & ex.Message.ToString & Localization.ModuleLoader.GetStringById(19688), MsgBoxStyle.Information, mSoftwareNaam)
            Exit Sub
        End Try

        client.ClientCredentials.UserName.UserName = Me.txtWebserviceUser.Text.Trim
        client.ClientCredentials.UserName.Password = Me.txtWebservicePassword.Text.Trim

        ' Reset before the call so that a status left over from an earlier test cannot be mistaken
        ' for this one; the callback overwrites it only when certificate validation actually runs.
        CertificaatStatus = Localization.ModuleLoader.GetStringById(19704)
        ' ServicePointManager's callback is process-wide and stays assigned after this method
        ' returns.
        System.Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateServerCertificate
        Dim response As DetectWebserviceKoppeling.AnalyseResultaatDataResponse
        Try
            ' Any response counts as success; the content is not inspected.
            response = client.GetAnalyseResultaat(request)
            Cursor.Current = Cursors.Default
            System.Windows.Forms.Application.DoEvents()
            MsgBox(mAlgemeen.TEKST(18, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19710)), MsgBoxStyle.Information, mSoftwareNaam)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            System.Windows.Forms.Application.DoEvents()
            ' When the callback recorded a rejected certificate, the certificate message takes
            ' priority over the exception text.
            If CertificaatStatus = Localization.ModuleLoader.GetStringById(19716) Then
                MsgBox(mAlgemeen.TEKST(17, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19722)), MsgBoxStyle.Information, mSoftwareNaam)
            Else
                Dim bNogNietBeschikbaar As Boolean = False
                Try
                    ' CType throws when ex is not the "not yet available" fault type, leaving the
                    ' flag False. When it is that type, the cast returns the same object and
                    ' Equals gives True.
                    bNogNietBeschikbaar = Object.Equals(ex, CType(ex, System.ServiceModel.FaultException(Of DetectWebserviceKoppeling.AnalyseResultaatNogNietBeschikbaar)))
                Catch exCast As Exception
                End Try
                If bNogNietBeschikbaar Then
                    ' A typed fault means the service answered the request, so it shows the same
                    ' TEKST index as a success.
                    MsgBox(mAlgemeen.TEKST(18, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19728)), MsgBoxStyle.Information, mSoftwareNaam)
                Else
                    MsgBox(mAlgemeen.TEKST(16, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(19734)) & Localization.ModuleLoader.GetStringById(19740) & ex.Message.ToString & Localization.ModuleLoader.GetStringById(19746), MsgBoxStyle.Information, mSoftwareNaam)
                End If
            End If
        Finally
            ' Reached only once the client exists, since every earlier failure exits before this
            ' Try. The client is closed on success and on failure.
            Utilities.FileTransferHelpers.CloseClient(client)
        End Try

    End Sub

    Private Shared Function ValidateServerCertificate(sender As Object, certificate As System.Security.Cryptography.X509Certificates.X509Certificate, chain As System.Security.Cryptography.X509Certificates.X509Chain, policyErrors As System.Net.Security.SslPolicyErrors) As Boolean

        ' Accepts the certificate only when there are no policy errors, and records the outcome
        ' for btnTestWebservice.
        If policyErrors = System.Net.Security.SslPolicyErrors.None Then
            CertificaatStatus = Localization.ModuleLoader.GetStringById(19762)
            Return True
        Else
            CertificaatStatus = Localization.ModuleLoader.GetStringById(19768)
            Return False
        End If

    End Function

    Private Sub txtWebservice_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtWebserviceUser.TextChanged, txtWebservicePassword.TextChanged

        ' Disabled first and enabled only when both boxes are non-blank, matching the guard at the
        ' start of btnTestWebservice.
        Me.btnTestWebservice.Enabled = False
        If Me.txtWebserviceUser.Text.Trim = "" Or Me.txtWebservicePassword.Text.Trim = "" Then
        Else
            Me.btnTestWebservice.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Swallows two characters from the localized table, so typing cannot put them into these
    ''' address and identity fields.
    ''' </summary>
    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAdres.KeyPress, txtNaamRapport.KeyPress, txtNaam.KeyPress, txtPostcode.KeyPress, txtPlaatsnaam.KeyPress, txtKVKNummer.KeyPress, txtVestigingsID.KeyPress

        If CStr(e.KeyChar) = Localization.ModuleLoader.GetStringById(19774) Or CStr(e.KeyChar) = Localization.ModuleLoader.GetStringById(19780) Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtNaam_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtNaam.TextChanged

    End Sub

    ''' <summary>
    ''' Removes the same kind of characters when they arrive by paste or code, which the KeyPress
    ''' filter cannot catch.
    ''' </summary>
    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtNaamRapport.TextChanged, txtNaam.TextChanged, txtAdres.TextChanged, txtPostcode.TextChanged, txtPlaatsnaam.TextChanged, txtKVKNummer.TextChanged, txtVestigingsID.TextChanged

        ' When the sender's name matches none of the names below, the target stays the sender
        ' itself.
        Dim txtTarget As System.Windows.Forms.TextBox = CType(sender, TextBox)
        Dim txtSender As TextBox = CType(sender, TextBox)

        If txtSender.Name = Localization.ModuleLoader.GetStringById(19786) Then
            txtTarget = txtNaamRapport
        ElseIf txtSender.Name = Localization.ModuleLoader.GetStringById(19818) Then
            txtTarget = txtNaam
        ElseIf txtSender.Name = Localization.ModuleLoader.GetStringById(19836) Then
            txtTarget = txtAdres
        ElseIf txtSender.Name = Localization.ModuleLoader.GetStringById(19856) Then
            txtTarget = txtPostcode
        ElseIf txtSender.Name = Localization.ModuleLoader.GetStringById(19882) Then
            txtTarget = txtPlaatsnaam
        ElseIf txtSender.Name = Localization.ModuleLoader.GetStringById(19912) Then
            txtTarget = txtKVKNummer
        ElseIf txtSender.Name = Localization.ModuleLoader.GetStringById(19940) Then
            txtTarget = txtVestigingsID
        End If

        ' Assigning Text raises TextChanged again; the second pass finds nothing to remove and
        ' stops.
        If txtTarget.Text.IndexOf(Localization.ModuleLoader.GetStringById(19974)) > -1 Or txtTarget.Text.IndexOf(Localization.ModuleLoader.GetStringById(19980)) > -1 Then
            Try
                txtTarget.Text = txtTarget.Text.Replace(Localization.ModuleLoader.GetStringById(19986), "")
                txtTarget.Text = txtTarget.Text.Replace(Localization.ModuleLoader.GetStringById(19992), "")
                ' Moves the caret to the end, because replacing Text resets it to the start.
                txtTarget.SelectionStart = txtTarget.Text.Length
            Catch ex As Exception
            End Try
        End If

    End Sub

#End Region


End Class

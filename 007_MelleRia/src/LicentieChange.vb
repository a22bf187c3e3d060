''' <summary>
''' Changes the licence: asks for the reset or activation code and hands it to the licence manager
''' (EditLicense, ACTMAN.DLL). Opened by LicentieInfo here and in the program.
''' </summary>
Public Class LicentieChange

    ''' <summary>
    ''' Only the Activation setter changes this flag. LicentieChange_Load closes the form when it is
    ''' false, so Activation must be set before the form is shown.
    ''' </summary>
    Private ActivationAllowed As Boolean = False
    ''' <summary>
    ''' Starts as "QUIT", so a form closed without either button still reports QUIT, unless Load has
    ''' set NOACTIVATION.
    ''' </summary>
    Private Result As String = "QUIT"
    Private LoginSoftwareNaam As String = ""
    Private LicentieNummer As String = ""
    ''' <summary>
    ''' Never Nothing, because both the initial value and the setter give "". The StartsWith calls
    ''' in GetResult and ChangeButton_Click rely on that.
    ''' </summary>
    Private UitTeVoeren As String = ""
    Private LogToestemming As String = ""
    Private LicentieNaam As String = ""
    Private ProgrammaDir As String = ""
    Private VistaSafeLicensePad As String = ""
    Private MeldingGeenResetCode As String = ""
    Private MeldingNietTeResetten As String = ""

    ''' <summary>
    ''' "OK", "QUIT", "NOACTIVATION", "CANNOTCHANGE" or "NOTSUPPORTED"; for an action named
    ''' "Licentie Aanpassen ..." the same outcomes in LicentieInfo's words.
    ''' </summary>
    Public ReadOnly Property GetResult() As String
        Get
            ' Results are translated only for the "Licentie Aanpassen" actions. For example,
            ' Result "OK" stays "OK" under "CHANGELICENSE" but becomes "licentie-aangepast" under
            ' "Licentie Aanpassen ". NOACTIVATION has no case here, so it is returned unchanged.
            If Not UitTeVoeren.StartsWith("Licentie Aanpassen") Then Return Result
            Select Case Result
                Case "OK" : Return "licentie-aangepast"
                Case "QUIT" : Return "ok"
                Case "NOTSUPPORTED" : Return "licentie-type-nietondersteund"
                Case "CANNOTCHANGE" : Return "licentie-aanpassing-nietmogelijk"
            End Select
            Return Result
        End Get
    End Property

    Public WriteOnly Property Activation() As String
        Set(ByVal value As String)
            ' Only the exact text "Licentie-activatie" allows activation. Any other value,
            ' including a later one, clears the flag again.
            ActivationAllowed = (value = "Licentie-activatie")
        End Set
    End Property

    Public WriteOnly Property SoftwareNaam() As String
        Set(ByVal value As String)
            LoginSoftwareNaam = value
        End Set
    End Property

    ''' <summary>
    ''' Shadows hides the form's inherited read-only ProductVersion, so callers can set the text
    ''' shown in VersionLabel.
    ''' </summary>
    Public Shadows WriteOnly Property ProductVersion() As String
        Set(ByVal value As String)
            VersionLabel.Text = value
        End Set
    End Property

    Public WriteOnly Property SerialNumber() As String
        Set(ByVal value As String)
            LicentieNummer = value
        End Set
    End Property

    Public WriteOnly Property UserField() As String
        Set(ByVal value As String)
            UserLabel.Text = value
        End Set
    End Property

    Public WriteOnly Property Company() As String
        Set(ByVal value As String)
            CompanyLabel.Text = value
        End Set
    End Property

    Public WriteOnly Property CompanyRALVORIABedrijfID() As String
        Set(ByVal value As String)
            CompanyIDLabel.Text = value
        End Set
    End Property

    Public WriteOnly Property LogPermission() As String
        Set(ByVal value As String)
            LogToestemming = value
        End Set
    End Property

    ''' <summary>
    ''' "CHANGELICENSE", "Licentie Aanpassen " (ACTMAN licence), or with a machine code
    ''' "CHANGELICENSECRYPTO|code" or "Licentie Aanpassen code" (CryptoLicensing licence).
    ''' </summary>
    Public WriteOnly Property UitTeVoerenActie() As String
        Set(ByVal value As String)
            ' A Nothing value is stored as "".
            UitTeVoeren = If(value, "")
        End Set
    End Property

    Public WriteOnly Property LicenseName() As String
        Set(ByVal value As String)
            LicentieNaam = value
        End Set
    End Property

    Public WriteOnly Property DirProgram() As String
        Set(ByVal value As String)
            ProgrammaDir = value
        End Set
    End Property

    Public WriteOnly Property VistaSafeLicensePath() As String
        Set(ByVal value As String)
            VistaSafeLicensePad = value
        End Set
    End Property

    Public WriteOnly Property Titel() As String
        Set(ByVal value As String)
            TitleLabel.Text = value
        End Set
    End Property

    Public WriteOnly Property Vraag() As String
        Set(ByVal value As String)
            QuestionLabel.Text = value
        End Set
    End Property

    Public WriteOnly Property Actie() As String
        Set(ByVal value As String)
            ActionLabel.Text = value
        End Set
    End Property

    Public WriteOnly Property ButtonAanpassen() As String
        Set(ByVal value As String)
            ChangeButton.Text = value
        End Set
    End Property

    Public WriteOnly Property MeldingNoResetCode() As String
        Set(ByVal value As String)
            MeldingGeenResetCode = value
        End Set
    End Property

    Public WriteOnly Property MeldingLicentieNietTeResetten() As String
        Set(ByVal value As String)
            MeldingNietTeResetten = value
        End Set
    End Property

    Private Sub LicentieChange_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The check runs on Load, so a form without activation closes at once, and the caller
        ' reads NOACTIVATION from GetResult.
        If Not ActivationAllowed Then
            Result = "NOACTIVATION"
            Me.Close()
            Exit Sub
        End If
        ' The software name and licence number are only stored by their setters and applied here.
        ' They must therefore be set before the form loads.
        Me.Text = LoginSoftwareNaam
        SerialLabel.Text = LicentieNummer
    End Sub

    Private Sub QuitButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuitButton.Click
        Result = "QUIT"
        Me.Close()
    End Sub

    ''' <summary>
    ''' A CryptoLicensing licence is changed by the program itself, not here. An ACTMAN licence
    ''' takes the code as its new action code ("D"); the licence manager's answer starts with "#"
    ''' when it accepted it.
    ''' </summary>
    Private Sub ChangeButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChangeButton.Click
        ' Decides before the code box is checked. "CHANGELICENSECRYPTO|X" and "Licentie Aanpassen
        ' X" both give NOTSUPPORTED. "Licentie Aanpassen " trims to exactly "Licentie Aanpassen",
        ' so it passes on to the ACTMAN path.
        If UitTeVoeren.StartsWith("CHANGELICENSECRYPTO") OrElse (UitTeVoeren.StartsWith("Licentie Aanpassen") AndAlso UitTeVoeren.Trim <> "Licentie Aanpassen") Then
            Result = "NOTSUPPORTED"
            Me.Close()
            Exit Sub
        End If
        ' A blank code shows the message and keeps the form open, with Result unchanged.
        If CodeTextBox.Text.Trim = "" Then
            MsgBox(MeldingGeenResetCode, MsgBoxStyle.Information, LoginSoftwareNaam)
            Exit Sub
        End If
        Dim loAlgemeen As New Algemeen
        ' The same trimmed code that passed the check is handed over, together with the licence
        ' name, the action code "D" and both folders.
        Dim lsAntwoord As String = loAlgemeen.EditLicense(LicentieNaam, "D", CodeTextBox.Text.Trim, ProgrammaDir, VistaSafeLicensePad)
        ' Any answer starting with "#" counts as accepted, except exactly "#E". For example, "#"
        ' or "#OK" give OK, while "#E" or "E12" give CANNOTCHANGE, and that answer is shown under
        ' the message.
        If lsAntwoord.StartsWith("#") AndAlso lsAntwoord <> "#E" Then
            Result = "OK"
        Else
            MsgBox(MeldingNietTeResetten & vbCrLf & lsAntwoord, MsgBoxStyle.Information, LoginSoftwareNaam)
            Result = "CANNOTCHANGE"
        End If
        ' The form closes after every attempt, accepted or not, so each opening takes one code.
        Me.Close()
    End Sub

End Class

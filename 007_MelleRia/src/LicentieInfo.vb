Public Class LicentieInfo

#Region "Ophalen van de Licentie info"

    Private StartLicentieChange As Boolean = False
    ''' <summary>
    ''' Holds "" until a path sets it. Load sets "isvolwaardeversie!" when activation is not
    ''' allowed, and OK or closing sets "ok" only when the flag is one of the two
    ''' "!licentieaanpassen…!" values.
    ''' </summary>
    Private Result As String = ""

    ''' <summary>
    ''' Stays False unless Activation receives exactly "Licentie-activatie", and then Load closes
    ''' the form at once.
    ''' </summary>
    Private ActivationAllowed As Boolean = False

  ' *********************************************************************************
    ' Public Properties set from outside
    ' same properties as the LicentieChange form for creating a determinted look'n feel
    ' also the same texts, but the are not needed in this form
    ' the trick with properties creates some similarity between both forms
    '**********************************************************************************
    '********************************************************************************************
    Private LoginSoftwareNaam As String = ""
    Private LoginProductVersion As String = ""
    Private LicentieNummer As String = ""

#Region "texts as set from outside"

    ' text form (side information)
    Private LicentieSideInformation As String

    ' text licentieInfo form
    Private LicenieSerieNummerLabel As String = ""
    Private LicenieInfoLabel As String = ""
    Private LicenieInfo As String = ""
    Private ButtonOKText As String = ""

    ' text licentieAanpassen button
    Private ButtonLicentieAanpassen As String = ""

    ''' <summary>
    ''' Every caption starts empty and overwrites the designer text in Load, so a caption the caller
    ''' never sets shows as blank.
    ''' </summary>
    Private TitlebarText As String = ""

    Private Header As String = ""

    ' text message licentie aanpassen

    Private vbLicentieChangeMessageText As String

    Private vbLicentieChangeParameter1Text As String

#End Region

#Region " Texts "
    ''' <summary>
    ''' The default has no exclamation marks, so it matches none of the "!licentieaanpassen!"
    ''' checks. Until the caller sets FlagLicentieAanpassen, OK leaves Result at "".
    ''' </summary>
    Private LicentieAanpassenFlag As String = "licentieaanpassen"

    Private DeBedrijfsNaam As String = ""
    Private DeRALVORIABedrijfsNaam As String = ""

    ''' <summary>
    ''' Only compared with "!license-info!". That value switches on the same child-dialog setup as
    ''' the "!licentieaanpassen!" flag.
    ''' </summary>
    Private LicentieType As String = ""

    Private VistaSafeLicensePad As String = ""

    ' texts change license
    Private TitelLicensePath As String = ""
    Private MessageLicentieChange As String = ""
    Private MessageLicentieChangeInfo2 As String = ""

    Private licentieNaam As String = ""

    'change license 
    Private MachinecodeCryptoLicence As String = ""

    ''' <summary>
    ''' Concatenated directly with file names, so it must end with a path separator. For example
    ''' "C:\App\" gives "C:\App\PGCS02Licence.opt".
    ''' </summary>
    Private programmaDir As String = ""
    Private programmaNaam As String = ""
    ''' <summary>
    ''' Appended after a single space to the program path, so an empty value leaves a trailing space
    ''' in the arguments.
    ''' </summary>
    Private programmaParameters As String = ""
    Private gebruickersnaam As String = ""

    'restart the program radical ( for the acvtivationQC number is needed )
    Private licentieChangeRestartProgram As String = ""
    Private licentieFolderNietBeschikbaar As String = ""
    Private licentieChangeFoutOpgetreden As String = ""
    Private licentieChangeIsniet_mogelijk As String = ""
    Private licentieChangeLicentieTypeWordtNietOndersteund As String = ""
    Private foutLicentieGeenGebruiker_reden As String = ""
    Private foutLicentieGeenGebruiker As String = ""

#End Region

    ''' <summary>
    ''' The real-world licence information for this specific user is returned here
    ''' </summary>
    ''' <value>LicentieInformatie string</value>
    ''' <returns>
    ''' The licentie information result string will have a special content, defined by the RALVORIA Penta Solver
    ''' A detailed value information is available in the RALVORIA Software Protection documentation
    ''' </returns>
    ''' <remarks>Depending on the return value you can decide how to proceed with your programma</remarks>
    Public ReadOnly Property GetResult() As String
        Get
            ' One of "", "ok" or "isvolwaardeversie!". Results from the licence-change dialog are
            ' not copied here.
            Return Result
        End Get
    End Property

    ''' <summary>
    ''' With this property you can choose to activate the licenceinfo form with the licence change option button
    ''' </summary>
    ''' <value>a string Licence-activatie</value>
    ''' <remarks>Activate the licenceinfo form only if "Licentie-activatie" is set as value</remarks>
   Public WriteOnly Property Activation() As String
        Set(ByVal value As String)
            ' Any other value, including an empty string, disables activation and makes Load close
            ' the form.
            If (value = "Licentie-activatie") Then
                ActivationAllowed = True
            Else
                ActivationAllowed = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' The software Name is used to store the specific protection license information
    ''' </summary>
    ''' <value>a with the unique program name in string format</value>
    ''' <remarks>The programname can be the non default one</remarks>
    Public WriteOnly Property SoftwareNaam() As String
        Set(ByVal value As String)
            LoginSoftwareNaam = value
        End Set
    End Property

    ''' <summary>
    ''' The programversion can differ, according to your specific need of scenario
    ''' </summary>
    ''' <value>the product version in string format</value>
    ''' <remarks>Add the product version to have your own flags around the program version</remarks>
    Public WriteOnly Property ProductVersion() As String
        Set(ByVal value As String)
            LoginProductVersion = value
        End Set
    End Property

    ''' <summary>
    ''' In order to proceed to the secured area you can save the serialNumber as prevoius entry for the user
    ''' </summary>
    ''' <value> string with the serNumber </value>
    ''' <remarks>You can save this for the next login of the program</remarks>
    Public WriteOnly Property SerialNumber() As String
        Set(ByVal value As String)
            ' Shown in Info0Label, beside the caption from SerialNumberLabel.
            LicentieNummer = value
        End Set
    End Property

    ''' <summary>
    ''' You can customize the label for the License Serial Number
    ''' </summary>
    ''' <value>a label with the serialnumber in string format</value>
    ''' <remarks>Customizing is giving your application a better look and feel</remarks>
    Public WriteOnly Property SerialNumberLabel() As String
        Set(ByVal value As String)
            LicenieSerieNummerLabel = value
        End Set
    End Property

    ''' <summary>
    ''' Here you can customize the 2nd label on the LicentieInfo form
    ''' </summary>
    ''' <value>a string that will be shown as the 2nd label with the licence info</value>
    ''' <remarks>Customizing is giving your application a better look and feel</remarks>
    Public WriteOnly Property LicenseInfoLabel() As String
        Set(ByVal value As String)
            LicenieInfoLabel = value
        End Set
    End Property

    ''' <summary>
    ''' Here you can customize the 3th label text
    ''' </summary>
    ''' <value>a string that will be shown as value for the 3rd information part</value>
    ''' <remarks>Customizing is giving your application a better look and feel</remarks>
    Public WriteOnly Property LicenseInfo() As String
        Set(ByVal value As String)
            ' Shown in Info1Label, which is 126 pixels tall so it can hold several lines.
            LicenieInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Customize the default OK button on the LicentieInfo form
    ''' </summary>
    ''' <value>a string that will used as a new value for the default OK button caption</value>
    ''' <remarks>Customizing is giving your application a better look and feel</remarks>
    Public WriteOnly Property ButtonOK() As String
        Set(ByVal value As String)
            ButtonOKText = value
        End Set
    End Property 

    ''' <summary>
    ''' Customize the Licentie-aanpassen button on the LicentieInfo form
    ''' </summary>
    ''' <value>a string that will used as a new value for the LicentieAanpassen button caption</value>
    ''' <remarks>Customizing is giving your application a better look and feel</remarks>
   Public WriteOnly Property ButtonChangeLicense() As String
        Set(ByVal value As String)
            ButtonLicentieAanpassen = value
        End Set
    End Property

    ''' <summary> 
    ''' Customize the title of the LicentieInfo form
    ''' </summary>
    ''' <value>a string that is shown as the LicentieInfo text</value>
    ''' <remarks>Customizing is giving your application a better look and feel</remarks>
    Public WriteOnly Property Title() As String
        Set(ByVal value As String)
            TitlebarText = value
        End Set
    End Property

    ''' <summary>
    ''' Customize the headertext on the LicentieInfo form
    ''' </summary>
    ''' <value>a value string that is shown as the LicentieInfo text</value>
    ''' <remarks>Customizing is giving your application a better look and feel</remarks>
   Public WriteOnly Property InformationHeader() As String
        Set(ByVal value As String)
            Header = value
        End Set
    End Property

    '<<<<<<<<<<<<<<<<<<<<<< Values that are set by the Crypto Licence >>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
    ''' <summary>
    ''' Only use this property if it is set by the Crypto Licence
    ''' </summary>
    ''' <value>string value set from the Crypto Licence</value>
    ''' <remarks>The source code is available in the Crypto Licence Source Code download only</remarks>
    Public WriteOnly Property FlagLicentieAanpassen() As String
        Set(ByVal value As String)
            ' "!licentieaanpassen!" makes OK and closing report "ok" and also passes the machine
            ' code and change texts to the child dialog. "!licentieaanpassen-info!" only affects
            ' Result.
            LicentieAanpassenFlag = value
        End Set
    End Property

    ''' <summary>
    ''' Only use this property if it is set by the Crypto Licence
    ''' </summary>
    ''' <value>string value set from the Crypto Licence</value>
    ''' <remarks>The source code is available in the Crypto Licence Source Code download only</remarks>
   Public WriteOnly Property Company() As String
        Set(ByVal value As String)
            DeBedrijfsNaam = value
        End Set
    End Property

    ''' <summary>
    ''' Only use this property if it is set by the Crypto Licence
    ''' </summary>
    ''' <value>string value set from the Crypto Licence</value>
    ''' <remarks>The source code is available in the Crypto Licence Source Code download only</remarks>
   Public WriteOnly Property CompanyRALVORIABedrijfID() As String
        Set(ByVal value As String)
            DeRALVORIABedrijfsNaam = value
        End Set
    End Property

    ''' <summary>
    ''' Only use this property if it is set by the Crypto Licence
    ''' </summary>
    ''' <value>string value set from the Crypto Licence</value>
    ''' <remarks>The source code is available in the Crypto Licence Source Code download only</remarks>
    Public WriteOnly Property LicenseType() As String
        Set(ByVal value As String)
            LicentieType = value
        End Set
    End Property

    ''' <summary>
    ''' Choose the path where the license will be situated for all accounts for all operating systems
    ''' </summary>
    ''' <value>a string with the new path</value>
    ''' <remarks>Windows vista users do not allow writing to the program files directory for users</remarks>
    Public WriteOnly Property VistaSafeLicensePath() As String
        Set(ByVal value As String)
            VistaSafeLicensePad = value
        End Set
    End Property

    ''' <summary>
    ''' Here you can customize the title for the licence change messagebox
    ''' </summary>
    ''' <value>the title to use for the message box</value>
    ''' <remarks>Customizing is giving your application a better look and feel</remarks>
   Public WriteOnly Property LicenseChangeTitle() As String
        Set(ByVal value As String)
            TitelLicensePath = value
        End Set
    End Property

    ''' <summary>
    ''' Customize the 1st information text for changing the license
    ''' </summary>
    ''' <value>a string with custtom text</value>
    ''' <remarks>Customizing is giving your application a better look and feel</remarks>
    Public WriteOnly Property LicenseChangeInfo1() As String
        Set(ByVal value As String)
            MessageLicentieChange = value
        End Set
    End Property

    ''' <summary>
    ''' Customize the 2nd information text for changing the license
    ''' </summary>
    ''' <value>a string with custtom text</value>
    ''' <remarks>Customizing is giving your application a better look and feel</remarks>
   Public WriteOnly Property LicenseChangeInfo2() As String
        Set(ByVal value As String)
            MessageLicentieChangeInfo2 = value
        End Set
    End Property

    ''' <summary>
    ''' Choose your own license name
    ''' </summary>
    ''' <value>a string as new value for the license name</value>
    ''' <remarks>Customizing is giving your application a better look and feel</remarks>
    Public WriteOnly Property LicenseChangeLicenseName() As String
        Set(ByVal value As String)
            licentieNaam = value
        End Set
    End Property

    ''' <summary>
    ''' Only use this property if it is set by the Crypto Licence
    ''' </summary>
    ''' <value>string value set from the Crypto Licence</value>
    ''' <remarks>The source code is available in the Crypto Licence Source Code download only</remarks>
    Public WriteOnly Property CryptoLicenceMachinecode() As String
        Set(ByVal value As String)
            ' Passed on only when the flag is "!licentieaanpassen!" or the licence type is
            ' "!license-info!".
            MachinecodeCryptoLicence = value
        End Set
    End Property

    ''' <summary>
    ''' Only use this property if it is set by the Crypto Licence
    ''' </summary>
    ''' <value>string value set from the Crypto Licence</value>
    ''' <remarks>The source code is available in the Crypto Licence Source Code download only</remarks>
    Public WriteOnly Property ProgramDir() As String
        Set(ByVal value As String)
            ' Needs a trailing path separator. See the field comment.
            programmaDir = value
        End Set
    End Property

    ''' <summary>
    ''' Only use this property if it is set by the Crypto Licence
    ''' </summary>
    ''' <value>string value set from the Crypto Licence</value>
    ''' <remarks>The source code is available in the Crypto Licence Source Code download only</remarks>
   Public WriteOnly Property ProgramName() As String
        Set(ByVal value As String)
            programmaNaam = value
        End Set
    End Property

    ''' <summary>
    ''' Only use this property if it is set by the Crypto Licence
    ''' </summary>
    ''' <value>string value set from the Crypto Licence</value>
    ''' <remarks>The source code is available in the Crypto Licence Source Code download only</remarks>
    Public WriteOnly Property ProgramCommandLine() As String
        Set(ByVal value As String)
            programmaParameters = value
        End Set
    End Property

    ''' <summary>
    ''' To secure your own application  specific data you can use a UserNume
    ''' </summary>
    ''' <value>string value set from the Crypto Licence</value>
    ''' <remarks>The source code is available in the Crypto Licence Source Code download only</remarks>
    Public WriteOnly Property CopyProtectionUser() As String
        Set(ByVal value As String)
            gebruickersnaam = value
        End Set
    End Property

    '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<< Messages >>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>

    ' change texts licentie change 

    ''' <summary>
    ''' Customize the override message when changing the license and it is needed to restart your application
    ''' </summary>
    ''' <value>a customized string</value>
    ''' <remarks>Customizing is giving your application a better look and feel</remarks>
   Public WriteOnly Property MessageLicenseChangeRestart() As String
        Set(ByVal value As String)
            ' Shown before the restart is attempted. The dialog blocks until the user confirms it.
            licentieChangeRestartProgram = value
        End Set
    End Property

    ''' <summary>
    '''Customize your own access denied message if the location is not availablefor your application
    ''' </summary>
    ''' <value>a customized string</value>
    ''' <remarks>Customizing is giving your application a better look and feel</remarks>
   Public WriteOnly Property MessageLicenseFolderNotAvailable() As String
    Set(ByVal value As String)
            ' Shown for "fout-bij-toegang-licentie" and "verkeerde-licentie-folder".
            licentieFolderNietBeschikbaar = value
        End Set
    End Property

    ''' <summary>
    ''' Made your own message if an unexpected error occures wile changing the license
    ''' </summary>
    ''' <value>A customized string</value>
    ''' <remarks>Customizing is giving your application a better look and feel</remarks>
  Public WriteOnly Property MessageErrorChangingLicense() As String
        Set(ByVal value As String)
            ' Shown for any result not recognised, followed by the raw result value.
            licentieChangeFoutOpgetreden = value
        End Set
    End Property

    ''' <summary>
    ''' Customize the message if an unexistant or unknown expection was detected changing the license
    ''' </summary>
    ''' <value>a customized string</value>
    ''' <remarks>Sometimes you can need some extra security check to be enforced</remarks>
   Public WriteOnly Property MessageCannotChangeLicense() As String
        Set(ByVal value As String)
            ' Shown for "licentie-aanpassing-nietmogelijk".
            licentieChangeIsniet_mogelijk = value
        End Set
    End Property

    ''' <summary>
    ''' Make your own message if the license type is not supportedd in this version
    ''' </summary>
    ''' <value>a customized string</value>
    ''' <remarks>Your application remains user friendly by customizing this information</remarks>
   Public WriteOnly Property MessageLicenseTypeNotSupported() As String
        Set(ByVal value As String)
            ' Shown for "licentie-type-nietondersteund".
            licentieChangeLicentieTypeWordtNietOndersteund = value
        End Set
    End Property

    ''' <summary>
    ''' Customize here your nousercoded status security foutLicentieGeenGebruiker_reden
    ''' </summary>
    ''' <value>a customized string</value>
    ''' <remarks>To Denyy access to unwanted users you can put an extra usercode</remarks>
   Public WriteOnly Property MessageNoUserCodeWithoutReason() As String
        Set(ByVal value As String)
            ' Shown when "Fout-started-from-exe=" has nothing after the "=".
            foutLicentieGeenGebruiker_reden = value
        End Set
    End Property

    ''' <summary>
    ''' Customize here your nousercoded status security foutLicentieGeenGebruiker
    ''' </summary>
    ''' <value>a customized string</value>
    ''' <remarks>To Denyy access to unwanted users you can put an extra usercode</remarks>
   Public WriteOnly Property MessageNoUserCode() As String
        Set(ByVal value As String)
            ' Shown when "Fout-started-from-exe=" carries parameters, which follow this text.
            foutLicentieGeenGebruiker = value
        End Set
    End Property

#End Region

#Region " Form related methodes "

    ''' <summary>
    ''' Also runs for the Close calls in OK and Load, not only for the system-menu close.
    ''' </summary>
    Private Sub LicentieInfo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' als er niet op de btnExit werd gedrukt om af te sluiten, maar de paniekknop "X" (sysnmenu)
        If LicentieAanpassenFlag = "!licentieaanpassen!" Or LicentieAanpassenFlag = "!licentieaanpassen-info!" Then
            ' The same rule as the OK button, so closing with "X" reports the same result as
            ' pressing OK.
            Result = "ok"
        Else

        End If
    End Sub

    ''' <summary>
    ''' Without activation the form closes before any caption is filled in, and Result tells the
    ''' caller to continue.
    ''' </summary>
    Private Sub LicentieInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Not ActivationAllowed Then
            ' exit with a succesfull response for the user.
            Result = "isvolwaardeversie!"
            Me.Close()
            Exit Sub
        End If

        Me.CenterToScreen()
        
        Me.Text = TitlebarText
        ' With both values empty the title becomes a single space.
        TitleLabel.Text = LoginSoftwareNaam & " " & LoginProductVersion

        HeadingLabel.Text = Header
        Text0Label.Text = LicenieSerieNummerLabel
        Info0Label.Text = LicentieNummer
        Text1Label.Text = LicenieInfoLabel
        Info1Label.Text = LicenieInfo
        OkButton.Text = ButtonOKText
        ChangeLicenseButton.Text = ButtonLicentieAanpassen
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        ' Both branches close the form. The only difference is that Result becomes "ok".
        If LicentieAanpassenFlag = "!licentieaanpassen!" Or LicentieAanpassenFlag = "!licentieaanpassen-info!" Then
            Result = "ok"
            Me.Close()
        Else
            Me.Close()
        End If
    End Sub

    Private Sub btnLicentieAanpassen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeLicenseButton.Click

        ' Handed the same activation value this form requires, plus the identity and path values
        ' it received.
        Dim fLicentieChange As New LicentieChange
        With fLicentieChange
            .Activation = "Licentie-activatie"

            .SoftwareNaam = LoginSoftwareNaam
            .ProductVersion = LoginProductVersion
            .SerialNumber = LicentieNummer

            .UserField = gebruickersnaam

            ' added for cryptolicence
            .Company = DeBedrijfsNaam
            .CompanyRALVORIABedrijfID = DeRALVORIABedrijfsNaam
            .Icon = Me.Icon

            ' This check uses only "!licentieaanpassen!", not the "-info" variant. The machine
            ' code follows the single space, so "Licentie Aanpassen " & code gives "Licentie
            ' Aanpassen <code>". Otherwise the action keeps its trailing space.
            If LicentieAanpassenFlag = "!licentieaanpassen!" Or LicentieType = "!license-info!" Then
                .UitTeVoerenActie = "Licentie Aanpassen " & MachinecodeCryptoLicence
            Else
                .UitTeVoerenActie = "Licentie Aanpassen "
            End If

            .LicenseName = licentieNaam

            .DirProgram = programmaDir

            .VistaSafeLicensePath = VistaSafeLicensePad

            ' Under any other condition these texts are not set on the child, so it keeps whatever
            ' values it already has.
            If LicentieAanpassenFlag = "!licentieaanpassen!" Or LicentieType = "!license-info!" Then
                .Titel = TitelLicensePath
                .Vraag = MessageLicentieChange
                .Actie = MessageLicentieChangeInfo2
            End If

            Dim fdialog_result As DialogResult = .ShowDialog()
            Dim fresult As String = .GetResult

            ' The three success values fall through to the restart check. Only
            ' "licentie-aangepast-en-program-stoppen" does anything there.
            Select Case fresult
                Case "ok"
                Case "licentie-aangepast"
                Case "licentie-aangepast-en-program-stoppen"

                Case Else

                    ' Only the text after the first "=" is used. For example
                    ' "Fout-started-from-exe=/x" gives "/x".
                    If fresult.StartsWith("Fout-started-from-exe=") Then

                        Dim derest As String = ""
                        ' This check always holds once the prefix has matched, since the prefix
                        ' contains "=".
                        If fresult.IndexOf("=") > -1 Then
                            derest = fresult.Substring(fresult.IndexOf("=") + 1)
                        End If

                        If derest <> "" Then
                            MsgBox(foutLicentieGeenGebruiker & vbCrLf & vbCrLf & "vertaal  programmaParams = " & derest & vbCrLf & vbCrLf, MsgBoxStyle.Information, LoginSoftwareNaam)

                        Else
                            MsgBox(foutLicentieGeenGebruiker_reden, MsgBoxStyle.Information, LoginSoftwareNaam)

                        End If

                    ElseIf fresult = "licentie-type-nietondersteund" Then
                        MsgBox(licentieChangeLicentieTypeWordtNietOndersteund, MsgBoxStyle.Information, LoginSoftwareNaam)
                    ElseIf fresult = "licentie-aanpassing-nietmogelijk" Then
                        MsgBox(licentieChangeIsniet_mogelijk, MsgBoxStyle.Information, LoginSoftwareNaam)
                    ElseIf fresult = "fout-bij-toegang-licentie" Or fresult = "verkeerde-licentie-folder" Then
                        MsgBox(licentieFolderNietBeschikbaar, MsgBoxStyle.Information, LoginSoftwareNaam)
                    Else
                        ' Unrecognised results return here, so the restart check and the Dispose
                        ' call below are not reached.
                        MsgBox(licentieChangeFoutOpgetreden & vbCrLf & vbCrLf & " returnValue = " & fresult, MsgBoxStyle.Information, LoginSoftwareNaam)
                        Exit Sub
                    End If

                    ' The recognised error results continue to the restart check, which they do
                    ' not match, and then to disposal.
                    Exit Select
            End Select

            ' proces beeindigen ?
            If fresult = "licentie-aangepast-en-program-stoppen" Then
                ' check if the license is in the application startup dir  

                Dim licentienaampje As String = "PGCS02Licence.opt"
                ' Falls back to "Begeleiding.opt" only when "PGCS02Licence.opt" is missing and
                ' "Begeleiding.opt" exists. If neither exists, the first name is kept.
                If Not System.IO.File.Exists(programmaDir & licentienaampje) And System.IO.File.Exists(programmaDir & "Begeleiding.opt") Then
                    licentienaampje = "Begeleiding.opt"
                End If

                MsgBox(licentieChangeRestartProgram, MsgBoxStyle.Information, LoginSoftwareNaam)

                ' Any failure to start the process is swallowed without a message. The user has
                ' only seen the restart notice.
                Try
                    Dim fileToStart_plus_commandline As String = programmaDir & licentienaampje

                    ' The .opt file is started with the program path and its parameters as
                    ' arguments. With dir "C:\App\", name "Prog.exe" and parameters "/a", this
                    ' opens "C:\App\PGCS02Licence.opt" with "C:\App\Prog.exe /a".
                    Call System.Diagnostics.Process.Start(fileToStart_plus_commandline, programmaDir & programmaNaam & " " & programmaParameters)
                Catch ex As Exception

                End Try
                ' Returns before the child dialog is disposed.
                Exit Sub
            End If

        End With

        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it must be
        ' disposed here.
        fLicentieChange.Dispose()
        fLicentieChange = Nothing
    End Sub


#End Region

End Class

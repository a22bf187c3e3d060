' Shows license details for the running program and gives the user a way to change the license. On
' load, the labels are filled from global license settings and indexed texts from TEKST, and each
' enabled feature flag becomes a bullet line. When gsFlagLicentieAanpassen is "1" or "2", the form
' acts as a terminal step: OK releases the license and ends the process, and closing the window
' also ends it. The change button configures a license-change dialog from the same globals, reads
' back a result string and acts on it. A result of "OK" starts an updater with a RESTART argument
' and exits the application; other results show a message.
Partial Public Class LicentieInfo

    Private lsModusEnd As String
    Private openFileName As String
    Private folderName As String
    Private fileOpened As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' In license-change mode, End stops the whole process as soon as the window closes, so control
    ''' never returns to whoever opened the form, and no license release happens on this path,
    ''' unlike btnOK.
    ''' </summary>
    Private Sub LicentieInfo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If gsFlagLicentieAanpassen = "1" Or gsFlagLicentieAanpassen = "2" Then
            End
        End If
    End Sub

    Private Sub LicentieInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The icon is copied from the default instance of the main menu form so both windows look
        ' the same.
        Me.Icon = frmHoofdmenu.Icon

        Application.DoEvents()
        Call Me.CenterToScreen()

        Application.DoEvents()
        Me.Text = TEKST(1708)

        lblTitle.Text = gsSoftwareNaam & " - " & gsVersieFull

        lblHeads.Text = TEKST(1709)

        lblTekst0.Text = TEKST(1710)
        lblInfo0.Text = gsSerienumLicentie

        lblLicenseProperties1.Text = TEKST(3416)
        ' The maximum activation count is appended after a space to the indexed caption.
        lblLicenseProperties.Text = TEKST(3417) & " " & gsLicenseMaxActivations

        lblTekst1.Text = TEKST(1711)
        ' An empty user gets one fixed text. Otherwise the user value is followed by one "- " line
        ' for each flag that equals exactly "1". Any other value, including empty, adds nothing.
        ' For example, a user "X" with only gsFlagMarker set gives two lines: "X" and "- " plus
        ' TEKST(3029).
        If gsCopyProtectionUser = "" Then
            lblInfo1.Text = TEKST(1721)
        Else
            lblInfo1.Text = gsCopyProtectionUser.ToString
            If gsProjectNieuwEigenDatabase = "1" Then
                lblInfo1.Text += vbCrLf & "- " & TEKST(2334)
            End If
            If gsStandaardBronnenModus = "1" Then
                lblInfo1.Text += vbCrLf & "- " & TEKST(2335)
            End If
            If gsDetectAanmeldingFlag = "1" Then
                lblInfo1.Text += vbCrLf & "- " & TEKST(2336)
            End If
            If gsFlagMarker = "1" Then
                lblInfo1.Text += vbCrLf & "- " & TEKST(3029)
            End If
            If gsLAVSExportFlag = "1" Then
                lblInfo1.Text += vbCrLf & "- " & TEKST(3132)
            End If
            If gsFlagTimewax = "1" Then
                lblInfo1.Text += vbCrLf & "- " & TEKST(3979)
            End If
            If gsFlagMileStones = "1" Then
                lblInfo1.Text += vbCrLf & "- " & TEKST(4010)
            End If
            If gsFlagNEN2991 = "1" Then
                lblInfo1.Text += vbCrLf & "- " & TEKST(4029)
            End If
            If gsFlagPostcodeNLAPI = "1" Then
                lblInfo1.Text += vbCrLf & "- " & TEKST(4101)
            End If
            If gsFlagMarkerPlus = "1" Then
                lblInfo1.Text += vbCrLf & "- " & TEKST(4130)
            End If
            If gsFlagQRDownload = "1" Then
                lblInfo1.Text += vbCrLf & "- " & TEKST(4145)
            End If
            If gsFlagRisicobeoordelingBRL = "1" Then
                lblInfo1.Text += vbCrLf & "- " & TEKST(4275)
            End If
            If gsFlagImportVanBestaandProject = "1" Then
                lblInfo1.Text += vbCrLf & "- " & TEKST(4504)
            End If
            If gsFlagFibrecount = "1" Then
                lblInfo1.Text += vbCrLf & "- " & TEKST(3598)
            End If
        End If

        btnOK.Text = TEKST(1712)

        btnLicentieAanpassen.Text = TEKST(2398)

    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' In license-change mode the license is released first and End then terminates the
        ' process, so Me.Close below only runs in normal mode.
        If gsFlagLicentieAanpassen = "1" Or gsFlagLicentieAanpassen = "2" Then
            'Verwijder productsleutel op registry van de computer
            Dim License As New CryptoLicensingClass
            License.ReleaseLicense()
            End
        End If

        Me.Close()
    End Sub
    ''' <summary>
    ''' Opens the license-change dialog, waits for it to close, and branches on the string it
    ''' returns. Only the "OK" branch restarts the program.
    ''' </summary>
    Private Sub btnLicentieAanpassen_Click(sender As Object, e As EventArgs) Handles btnLicentieAanpassen.Click
        Dim data As String
        '------------------------
        'SoftwareLicentie wijzigen
        '------------------------
        Dim frmChange As New MelleRia.LicentieChange
        With frmChange
            .Activation = "ACTIVATION_CODE_PLACEHOLDER"     'ACTIVATIECODE
            .SoftwareNaam = gsSoftwareNaam
            .ProductVersion = Application.ProductVersion.ToString
            .SerialNumber = gsSerienumLicentie
            .UserField = gsCopyProtectionUser
            .Company = gsRALVORIAAlgemeen.CompanyName            'Bedrijfsnaam
            .CompanyRALVORIABedrijfID = gsRALVORIAAlgemeen.CompanyGCSID      'code
            .Icon = Me.Icon
            .LogPermission = gsLogPermission
            ' The machine code is read once from the ActiveX control on the default
            ' CryptoLicensingControlForm instance and cached in the global, so later clicks reuse
            ' the stored value.
            If gsCryptoLicenceMachinecode = "" Then
                gsCryptoLicenceMachinecode = My.Forms.CryptoLicensingControlForm.AxCryptoLicense1.LocalMachineCodeAsString
            End If
            ' Crypto mode passes the machine code after a pipe, as "CHANGELICENSECRYPTO|" followed
            ' by the code. The other mode sends the bare "CHANGELICENSE".
            If gsFlagLicentieAanpassen = "2" Or gsLicentieType = "CRYPTO" Then
                .UitTeVoerenActie = "CHANGELICENSECRYPTO|" & gsCryptoLicenceMachinecode
            Else
                .UitTeVoerenActie = "CHANGELICENSE"                           'aanpassen actievan
            End If
            .LicenseName = "asbestof"                           '<proddbc> van de activatie data
            .DirProgram = gsDirProgram
            .VistaSafeLicensePath = gsVistaSafeLicensePath

            ' The crypto variant sets only title, question and action texts. The other variant
            ' also supplies the button caption and two message texts the dialog may show.
            If gsFlagLicentieAanpassen = "2" Or gsLicentieType = "CRYPTO" Then
                .Titel = TEKST(3024)
                .Vraag = TEKST(3025)
                .Actie = TEKST(3027)
            Else
                .Titel = TEKST(2385)
                .Vraag = TEKST(2386)
                .Actie = TEKST(2387)
                .ButtonAanpassen = TEKST(2388)
                .MeldingNoResetCode = TEKST(2389)
                .MeldingLicentieNietTeResetten = TEKST(2390)
            End If

            ' ShowDialog blocks until the dialog closes, so GetResult is read only after the user
            ' has finished with it.
            .ShowDialog()
            data = .GetResult
        End With
        Select Case data
            ' QUIT and NOACTIVATION need no message; they fall through to the disposal at the end.
            Case "QUIT"
            Case "NOACTIVATION"
            Case "OK"
                '---------------------------------------------------
                'TEKST: Licentie aanpassing is voltooid
                '---------------------------------------------------

                Dim updaterexe As String
                '---------------
                'Eigen updater
                '---------------
                updaterexe = "RALVORIA UpdaterDT.exe"
                ' The DT updater is preferred. "RALVORIA Updater.exe" is used only when the DT file is
                ' missing and the other exists.
                If Not IO.File.Exists(gsDirProgram & updaterexe) And IO.File.Exists(gsDirProgram & "RALVORIA Updater.exe") Then
                    ' The fallback executable is used only when the DT file is absent and the
                    ' fallback file is present. In every other case the DT name stays, even if it
                    ' does not exist.
                    updaterexe = "RALVORIA Updater.exe"
                End If

                ' The user is informed before the application shuts down for the restart.
                Call MsgBox(TEKST(2397), vbInformation, gsSoftwareNaam)

                'Start updateprogramma

                Try
                    'RESTART Eindcontrole
                    If gsFlagEindcontrole = True Then
                        ' The updater argument is pipe separated: "RESTART|", the full executable
                        ' path, "|1|||", the current command line and a closing "|".
                        ' gsFlagEindcontrole decides which executable name is restarted.
                        Call Process.Start(gsDirProgram & updaterexe, "RESTART|" & gsDirProgram & gsExecutableName2016 & "|1|||" & gsCommandLine & "|")
                    Else
                        Call Process.Start(gsDirProgram & updaterexe, "RESTART|" & gsDirProgram & gsExecutableName & "|1|||" & gsCommandLine & "|")
                    End If
                    Application.DoEvents()
                    Application.Exit()
                Catch ex As Exception
                    Application.DoEvents()
                    Application.Exit()
                Finally

                End Try
                ' Leaving here skips the disposal below, since the application is already exiting.
                Exit Sub

            Case Else
                '---------------------------------------------------
                'TEKST: Deze licentie wijziging wordt niet ondersteund
                '---------------------------------------------------
                If data.StartsWith("NOUSERCODE") = True Then
                    'Er is geen for this user login CODE bij de licentie ingevuld.
                    Dim DataItem As String = ""
                    If data.IndexOf("|") > -1 Then
                        DataItem = data.Substring(data.IndexOf("|") + 1)
                    End If
                    If DataItem <> "" Then
                        Call MsgBox(TEKST(2392) & vbCrLf & vbCrLf & TEKST(2391) & " '" & DataItem & "'", vbInformation, gsSoftwareNaam)
                    Else
                        Call MsgBox(TEKST(2392), vbInformation, gsSoftwareNaam)
                    End If
                ElseIf data = "NOTSUPPORTED" Then
                    Call MsgBox(TEKST(2393), vbInformation, gsSoftwareNaam)
                ElseIf data = "CANNOTCHANGE" Then
                    Call MsgBox(TEKST(2394), vbInformation, gsSoftwareNaam)
                ElseIf data = "VISTADOESNOTEXISTS" Or data = "VISTAINVALID" Then
                    ' Both Vista result codes share one message.
                    Call MsgBox(TEKST(2395), vbInformation, gsSoftwareNaam)
                Else
                    ' Any unrecognized code is shown after a generic text, and the method returns
                    ' before the disposal below.
                    Call MsgBox(TEKST(2396) & " " & data, vbInformation, gsSoftwareNaam)
                    Exit Sub
                End If
        End Select
        ' Disposal is reached for QUIT, NOACTIVATION and the recognized message codes, once the
        ' dialog's result has been read.
        frmChange.Dispose()
        frmChange = Nothing
    End Sub
    Private Sub lblInfo1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblInfo1.Click

    End Sub
    Private Sub lblInfo1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lblInfo1.KeyPress
        ' Marking every key press as handled stops the label from reacting to typed keys.
        e.Handled = True
    End Sub
    Private Sub lblInfo1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblInfo1.TextChanged
    End Sub

End Class

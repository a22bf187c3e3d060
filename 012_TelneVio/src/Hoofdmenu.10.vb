' Menu handlers of the main form fetch inspection orders through the ApeX component, drive the
' e-mail component and run a few test actions. The ApeX handler reads connection and timeout
' settings from an ini file and checks them for the chosen order type. It then asks the component
' for project names, reads each received project's first data line into shared globals and
' registers it in the project database. It refreshes the project grid before reporting what
' arrived. Both e-mail handlers build an e-mail component from the config and database
' directories, copy shared font and keyboard settings onto it, call it with the SMTP globals, and
' then show or hide the not-sent indicator from its count of unsent mail.
Imports System.Security.Cryptography
Imports System.Management
Imports TelneVio.Opstarten
Imports System.Text
Imports System.IO
Imports System.Net
Imports RALVORIA.APEX
Imports RALVORIA.Barcode.RALVORIA_Barcode
Imports RALVORIA.Reporting.RALVORIA_Reporting
Imports RALVORIA.APEX.RALVORIA_ApeX_Functions
Imports System.Threading
Imports RALVORIA.General
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Net.Mime
Partial Public Class Hoofdmenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Two menu items share this handler, and the sender's Name picks the order type, so renaming
    ''' either menu control changes which branch runs. The import item reads from a configured
    ''' directory instead of a server, and both paths end with the same parsing, registration and
    ''' summary message.
    ''' </summary>
    Public Sub mnProjectOphalenApexSub(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnProjectOphalenAPEX.Click, mnProjectImporterenAPEX.Click

        ' Used when the ini file is absent or its value cannot be parsed; any configured value is
        ' clamped to the range 10 to 120 below.
        Dim liTimeOutAccept As Integer = 10
        Dim lsaProjects(), lsaInProgress() As String


        ' Both arrays are passed to GetInspectionOrders and read afterwards; starting as Nothing
        ' means the IsNothing checks below skip them if they come back unset.
        lsaProjects = Nothing
        lsaInProgress = Nothing

        Dim lIniSettings As iniFile
        Dim lsValue As String
        Dim lsaLines() As String
        Dim lsOrderType As String = "ASBESTINVENTARISATION"

        ' Both sides are lower-cased, so the casing of the control name does not matter; a sender
        ' named mnProjectImporterenAPEX gives ASBESTINVENTARISATIONIMPORT.
        If sender.name().ToString().ToLower() = "mnprojectimporterenapex".ToLower() Then
            lsOrderType = "ASBESTINVENTARISATIONIMPORT"
        End If

        Dim lsServerIp As String = ""
        Dim lsNickname As String = ""
        Dim liPort As Integer = 0
        Dim lsApexImportDirectory As String = ""

        ' The central config wins when both files exist. If neither exists, every setting keeps
        ' its default: empty IP and nickname, port 0, timeout 10 and an empty import directory.
        ' The checks below then turn those defaults into a message.
        If File.Exists(gsDirConfig & "APEX_Config.ini") Or File.Exists(gsDirConfigCentraal & "APEX_Config.ini") Then

            If File.Exists(gsDirConfigCentraal & "APEX_Config.ini") Then
                lIniSettings = New iniFile(gsDirConfigCentraal & "APEX_Config.ini")
            ElseIf File.Exists(gsDirConfig & "APEX_Config.ini") Then
                lIniSettings = New iniFile(gsDirConfig & "APEX_Config.ini")
            End If
            ' A missing or non-numeric port leaves liPort at 0, because CInt throws on an empty or
            ' non-numeric string and the exception is ignored.
            lsValue = lIniSettings.GetAppSetting("ImportASB", "PPCPort", "")
            liPort = 0
            Try
                liPort = CInt(lsValue)
            Catch ex As Exception

            End Try

            lsServerIp = lIniSettings.GetAppSetting("ImportASB", "ServerIP", "")
            lsNickname = lIniSettings.GetAppSetting("ImportASB", "Nickname", "")

            ' Example of the clamp: a configured 5 becomes 10, 300 becomes 120, and a non-numeric
            ' value stays at 10.
            lsValue = lIniSettings.GetAppSetting("ImportASB", "TimeOutAccept", "10")
            liTimeOutAccept = 10
            Try
                liTimeOutAccept = CInt(lsValue)
            Catch ex As Exception

            End Try
            If liTimeOutAccept < 10 Then liTimeOutAccept = 10
            If liTimeOutAccept > 120 Then liTimeOutAccept = 120
            lsApexImportDirectory = lIniSettings.GetAppSetting("Directories", "ApexImport", "")

        End If

        ' Import needs a directory that exists. The server fetch needs both nickname and server IP
        ' but not a port, so port 0 can still reach GetInspectionOrders.
        If lsOrderType = "ASBESTINVENTARISATIONIMPORT" Then
            If IsNothing(lsApexImportDirectory) = True OrElse lsApexImportDirectory.Trim = "" Then
                MsgBox(TEKST(3592), vbInformation, gsSoftwareNaam)
                Exit Sub
            End If
            If Directory.Exists(lsApexImportDirectory) = False Then
                MsgBox(TEKST(3592), vbInformation, gsSoftwareNaam)
                Exit Sub
            End If
        Else
            If lsNickname = "" Or lsServerIp = "" Then
                MsgBox(TEKST(3243), vbInformation, gsSoftwareNaam)
                Exit Sub
            End If
        End If

        ' The form is disabled before the component is built so the user cannot start a second
        ' fetch, and DoEvents lets the disabled state paint. The form is re-enabled after the If
        ' block, on success and on a failed initialization alike.
        frmHoofdmenu.Enabled = False
        Application.DoEvents()


        Dim lRALVORIAApeXFunctions As RALVORIA_ApeX_Functions

        Dim lbInitializeResult As Boolean

        ' The constructor reports success through lbInitializeResult instead of throwing; on
        ' failure only a message is shown before the form is re-enabled.
        lRALVORIAApeXFunctions = New RALVORIA_ApeX_Functions("APEX_LICENSE_KEY_PLACEHOLDER", lbInitializeResult, gsDirConfig, gsModeProjectTypeApex)
        If lbInitializeResult = False Then
            MsgBox(TEKST(3242), vbExclamation, gsSoftwareNaam)
        Else

            With lRALVORIAApeXFunctions

                ' The clamped timeout and the UI settings are assigned before GetInspectionOrders,
                ' so they apply to that call.
                .TimeOutAccept = liTimeOutAccept
                .SoftwareNaam = gsSoftwareNaam
                .Icon = Icon


                ' gsFlagEindcontrole selects the end-check conversion variant; the rest of this
                ' handler is the same for both variants.
                If gsFlagEindcontrole Then
                    .ConversionType = RALVORIA_ApeX_Functions.DataConversionType.FromXmlToDatas_EindControle
                Else
                    .ConversionType = RALVORIA_ApeX_Functions.DataConversionType.FromXmlToDatas
                End If

                ' An empty LogFile is passed when data dumping is off.
                If gbMakeDataDump Then
                    .LogFile = gsDirConfig & gsNameLogFile
                Else
                    .LogFile = ""
                End If

                Dim lConResult As Communication_Result
                ' For import the server arguments are empty, the port is -1 and the import
                ' directory takes the place of gsDirReceived.
                If lsOrderType = "ASBESTINVENTARISATIONIMPORT" Then
                    lConResult = .GetInspectionOrders(lsOrderType, "", "", -1, gsDirConfigCentraal, gsDirProject, lsApexImportDirectory, lsaProjects, lsaInProgress)
                Else
                    lConResult = .GetInspectionOrders(lsOrderType, lsServerIp, lsNickname, liPort, gsDirConfigCentraal, gsDirProject, gsDirReceived, lsaProjects, lsaInProgress)
                End If


                ' The result code does not stop processing; whatever the two arrays hold is still
                ' handled below.
                If lConResult.Code <> 0 Then

                End If

                Dim lsProjectsChanged As String = ""
                Dim liProjectsChanged As Integer = 0
                Dim lsProjectsChangedInProgress As String = ""
                Dim liProjectsChangedInProgress As Integer = 0

                If IsNothing(lsaProjects) = False Then
                    If lsaProjects.Length > 0 Then
                        ' The loop starts at index 1, so element 0 of the returned array is never
                        ' listed or registered, and empty or Nothing entries are skipped. Example:
                        ' {x, "P1", "", "P2"} lists P1 and P2 and gives liProjectsChanged = 2.
                        For lIndex = 1 To lsaProjects.Length - 1
                            If Not IsNothing(lsaProjects(lIndex)) Then
                                If lsaProjects(lIndex) <> "" Then

                                    ' Names are joined with CRLF and indented with "   - ", so the
                                    ' message box shows one project per line.
                                    If lsProjectsChanged <> "" Then
                                        lsProjectsChanged &= vbCrLf
                                    End If
                                    lsProjectsChanged &= "   - " & lsaProjects(lIndex)
                                    liProjectsChanged += 1

                                    lsValue = ""
                                    ' Any read or parse error is swallowed, so the globals below
                                    ' keep whatever values they held before. The registration
                                    ' check after the Try is then skipped for this project.
                                    Try
                                        ' The file is opened at gsDirProject\name\name plus
                                        ' gsASBExtension. FileShare.ReadWrite lets the read
                                        ' succeed while another process holds the file open. Only
                                        ' the first CRLF-separated line is used.
                                        Dim strm1 As New FileStream(gsDirProject & lsaProjects(lIndex) & "\" & lsaProjects(lIndex) & "." & gsASBExtension, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                                        Dim srdr1 As New StreamReader(strm1, System.Text.Encoding.Default)
                                        lsaLines = Split(srdr1.ReadToEnd(), vbCrLf)
                                        srdr1.Close()
                                        strm1.Close()
                                        lsValue = lsaLines(0)
                                        ' Each project's fields replace the previous project's
                                        ' values in the same globals, so after the loop they hold
                                        ' values from the last project read.
                                        TYPESINV = GetField(lsValue, 3)

                                        gsProjnaam = lsaProjects(lIndex)
                                        gsProjectFase = ""
                                        gsOpdrachtgeverNaam = GetField(lsValue, 9)
                                        POSTCODE = GetField(lsValue, 5)

                                        WOONPLAATS = GetField(lsValue, 6)
                                        INSPECTEUR = Opstarten.GetField(lsValue, 7)
                                        ' Built with a trailing backslash, from the same folder
                                        ' path used to open the file.
                                        gsDirProjectAktueel = gsDirProject & lsaProjects(lIndex) & "\"

                                        gsLAVSZaaknummer = GetField(lsValue, 44).ToUpper.Trim

                                        gsLocationStreet = GetField(lsValue, 4) 'Straat
                                        gsLocationNumber = GetField(lsValue, 58) 'Huisnummer
                                        gsLocationNumberLetter = GetField(lsValue, 59) ' Huisletter
                                        gsLocationNumberAddition = GetField(lsValue, 60) 'Huisnummer Toevoeging

                                    Catch ex As Exception
                                        ' The name was already added to the message text before
                                        ' the read, so an unreadable project is still reported as
                                        ' received but is not registered.
                                        Continue For
                                    End Try
                                    ' Registration depends on the globals set above and happens
                                    ' only when this iteration's file was read.
                                    If gsProjnaam <> "" AndAlso gsDirProjectAktueel <> "" Then
                                        AddRecordToProjectDatabase(gsDirDatabase & gsProjectDatabase)
                                    End If

                                End If
                            End If

                        Next
                        ' The grid is reloaded once after the loop, not once per project, and only
                        ' when at least one name was listed. The inventory grid's click handler is
                        ' then called directly with this handler's sender and arguments.
                        If lsProjectsChanged <> "" Then
                            LoadDbItems(gsDirDatabase & gsProjectDatabase, "", frmHoofdmenu.grdvProjects, "0", "")
                            grdvInventarisaties_Click(sender, e)
                        End If
                    End If
                End If

                If IsNothing(lsaInProgress) = False Then
                    If lsaInProgress.Length > 0 Then
                        ' In-progress names are only listed, never read or registered. Like the
                        ' project loop this starts at index 1, but it does not skip empty entries.
                        For lIndex = 1 To lsaInProgress.Length - 1
                            If lsProjectsChangedInProgress <> "" Then
                                lsProjectsChangedInProgress &= vbCrLf
                            End If
                            lsProjectsChangedInProgress &= "   - " & lsaInProgress(lIndex)
                            liProjectsChangedInProgress += 1
                        Next

                    End If


                End If


                ' New projects come first under a singular or plural heading chosen by count,
                ' followed by a blank line and the in-progress heading. When only in-progress
                ' names exist, their own headings are used. Example: 2 new and 1 in progress gives
                ' TEKST(3244) with two lines, a blank line, then TEKST(3247) with one line.
                If lsProjectsChanged <> "" Or lsProjectsChangedInProgress <> "" Then
                    If lsProjectsChanged <> "" Then
                        If liProjectsChanged = 1 Then
                            lsProjectsChanged = TEKST(3245) & lsProjectsChanged 'Het volgende nieuwe project is ontvangen"
                        Else
                            lsProjectsChanged = TEKST(3244) & lsProjectsChanged 'De volgende nieuwe projecten zijn ontvangen:"
                        End If
                        If lsProjectsChangedInProgress <> "" Then
                            If lsProjectsChanged <> "" Then
                                lsProjectsChanged &= vbCrLf & vbCrLf
                            End If
                            If liProjectsChangedInProgress = 1 Then
                                lsProjectsChanged &= TEKST(3247) & lsProjectsChangedInProgress
                            Else
                                lsProjectsChanged &= TEKST(3246) & lsProjectsChangedInProgress  'De volgende projecten zijn wel vermeld maar nog niet compleet aangeleverd door APEX:"
                            End If

                        End If
                    Else
                        If lsProjectsChangedInProgress <> "" Then
                            If liProjectsChangedInProgress = 1 Then
                                lsProjectsChanged = TEKST(3249) & lsProjectsChangedInProgress 'Het volgende project is wel vermeld maar nog niet compleet aangeleverd door APEX:"
                            Else
                                lsProjectsChanged = TEKST(3248) & lsProjectsChangedInProgress  'De volgende projecten zijn wel vermeld maar nog niet compleet aangeleverd door APEX:"
                            End If
                        End If

                    End If

                    MsgBox(lsProjectsChanged, vbInformation, gsSoftwareNaam)
                End If


            End With
            ' The Try keeps a disposal failure from leaving the form disabled.
            Try
                lRALVORIAApeXFunctions.Dispose()
                lRALVORIAApeXFunctions = Nothing
            Catch ex As Exception

            End Try

        End If
        frmHoofdmenu.Enabled = True
        Application.DoEvents()

        ' On a failed initialization the Else block is skipped, so this block is the one that
        ' disposes the component. After a success the variable is already Nothing here, and the
        ' resulting exception is swallowed.
        Try
            lRALVORIAApeXFunctions.Dispose()
            lRALVORIAApeXFunctions = Nothing
        Catch ex As Exception

        End Try
    End Sub


    Private Sub mnConfiguratieKlaarzettenVoorVerzending_Click(sender As System.Object, e As System.EventArgs) Handles mnConfiguratieKlaarzettenVoorVerzending.Click

    End Sub

    ''' <summary>
    ''' Any exception from the send routine is shown as a message with the exception text appended,
    ''' so it never reaches the menu event.
    ''' </summary>
    Private Sub mnEmailSend_Click(sender As Object, e As EventArgs) Handles mnEmailSend.Click
        Try
            mnEmailSendSub(sender, e)
        Catch ex As Exception
            MsgBox(TEKST(3321) & " " & ex.Message, MsgBoxStyle.Critical, gsSoftwareNaam)
        End Try
    End Sub
    ''' <summary>
    ''' The component takes the license key and three directories and reports whether construction
    ''' succeeded through lbOk.
    ''' </summary>
    Private Sub mnEmailSendSub(sender As Object, e As EventArgs)
        Dim lsError As String
        Dim lbOk As Boolean = False

        Dim lEMailHandler As New RALVORIA.Email.RALVORIA_Email_Functions("EMAIL_LICENSE_KEY_PLACEHOLDER", lbOk, gsDirConfigCentraal, gsDirConfig, gsDirDatabase)
        If lbOk = False Then
            MsgBox(TEKST(3403), MsgBoxStyle.Information, gsSoftwareNaam)
            Exit Sub
        End If
        With lEMailHandler
            .LogFile = Opstarten.gsDirConfig & Opstarten.gsNameLogFile
            .ShowMessage = True
            .SoftwareNaam = gsSoftwareNaam
            ' The SMTP host, sender address and sender name are validated first. On failure the
            ' GoTo jumps to cleanup, which skips the send and the indicator update.
            If .ValidateEmailSettings(gsEmailSMTP, gsEmailVan, gsEmailVanNaam) = False Then
                GoTo ExitVerzendenEmails ' Cleanup
            End If
        End With
        Dim lFont As Font
        lFont = Nothing
        With lEMailHandler
            .LogFile = gsDirConfig & gsNameLogFile
            .ShowMessage = True
            .SoftwareNaam = gsSoftwareNaam
            .ShowKeyboardDynamically = gsToonKeyboardDynamisch
            .DirTabTipKeyboard = gsDirTabTipKeyboard

            .Icon = frmHoofdmenu.Icon

            ' The alternative font sizes are copied only outside preparation mode and only when
            ' the alternative font is enabled; otherwise the component keeps its own sizes. The
            ' label size is fixed at 13.
            If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
                .FontsizeControl = gfFontInventarisatie.Size
                .FontsizeLabel = 13
                .FontsizeListbox = gfFontInventarisatie.Size
                .FontsizeMenu = gfFontInventarisatieMenu.Size
                .FontsizeGrid = gfFontInventarisatieGrid.Size
            End If

            ' Port 25 stays when gsEmailSMTPPort is empty or non-numeric.
            Dim liPort As Integer = 25
            Try
                liPort = CInt(Opstarten.gsEmailSMTPPort)
            Catch ex As Exception

            End Try
            Dim lEmail As RALVORIA.Email.RALVORIA_Email_Functions.SendEmail_Result
            lEmail = .EmailCreateAndSend(Opstarten.gsEmailSMTP, liPort, Opstarten.gsEmailVan, Opstarten.gsEmailVanNaam, Opstarten.gsEmailVan, Opstarten.gsEmailUseSSL, Opstarten.gsEmailUseAuthentication, Opstarten.gsEmailCredentialsAccount, Opstarten.gsEmailCredentialsPassword, "", "", Nothing)
            ' Neither branch acts on the result; the not-sent indicator is refreshed next from the
            ' component's own count.
            If lEmail.Result <> 0 Then
            ElseIf lEmail.Result = 0 Then
            End If
            ' The status-strip item is shown while at least one mail is still unsent. Clicking
            ' that item runs the summary handler below.
            If .EmailCountNumberOfNotSentMail() > 0 Then
                frmHoofdmenu.tstrpEmailNotSent.Visible = True
            Else

                frmHoofdmenu.tstrpEmailNotSent.Visible = False
            End If
            lFont = Nothing
        End With

ExitVerzendenEmails:
        Try
            ' Only the reference is cleared here; no Dispose is called on the e-mail component.
            lEMailHandler = Nothing
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Two test buttons share this handler, and the button's Name chooses APR or ASB conversion of
    ''' an ApeX XML file picked by the user. Output goes to the temp folder, and the alphabetically
    ''' last APEX_*.XSD in the central config directory serves as the schema.
    ''' </summary>
    Private Sub btnApex2ASBForTest_Click(sender As System.Object, e As System.EventArgs) Handles btnApex2ASBForTest.Click, btnApex2APRForTest.Click

        Dim lButton As System.Windows.Forms.Button
        lButton = sender

        ' This overwrites the global project-type mode, so ApeX calls made elsewhere afterwards
        ' also use InValue.
        gsModeProjectTypeApex = RALVORIA_ApeX_Functions.TypeOfASBProject.InValue
        Dim lbOk As Boolean
        Dim lRALVORIAApeXFunctions As RALVORIA_ApeX_Functions
        ' Unlike the fetch handler, this passes gsDirConfigCentraal as the config directory.
        lRALVORIAApeXFunctions = New RALVORIA_ApeX_Functions("APEX_LICENSE_KEY_PLACEHOLDER", lbOk, gsDirConfigCentraal, gsModeProjectTypeApex)
        If Not lbOk Then
            MsgBox(TEKST(3257), vbInformation, gsSoftwareNaam)
            Exit Sub
        End If

        Dim lOF As New System.Windows.Forms.OpenFileDialog

        Dim lsLine As String
        Dim lsReturnFileName As String
        With lOF
            If lButton.Name.ToLower = "btnApex2APRForTest".ToLower Then
                .Title = "Selecteer XML ApeX2 bestand om te converteren naar APR bestand"
            Else
                .Title = "Selecteer XML ApeX2 bestand om te converteren naar ASB bestand"
            End If
            .CheckFileExists = True
            .Multiselect = False
            .RestoreDirectory = True
            .Filter = "XML bestanden|*.XML"
            .InitialDirectory = ""

            Dim lsFileName, lsFolder As String
            If lOF.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' CheckFileExists and the filter already narrow the choice; the extension is
                ' checked again case-insensitively.
                If .FileName.ToLower.EndsWith(".xml") = True Then

                    lsFileName = .FileName
                    lsFolder = .FileName
                    ' The folder of the chosen file is computed and then replaced by the temp
                    ' path, so converted files go to the temp directory wherever the XML came
                    ' from.
                    lsFolder = lsFolder.Substring(0, lsFolder.LastIndexOf("\") + 1)
                    lsFolder = System.IO.Path.GetTempPath()

                    With lRALVORIAApeXFunctions

                        .TimeOutAccept = 10
                        .SoftwareNaam = "Test programma APEX"
                        .Icon = Me.Icon

                        .ConversionType = RALVORIA_ApeX_Functions.DataConversionType.FromXmlToFiles

                        .ShowMessage = True
                        .LogFile = "c:\Apps\TestLog.log"

                        Dim lVoortgang As RALVORIA_ApeX_Functions.VoortGangStruct
                        ' The ApeX version 3 is passed only to the APR conversion.
                        Dim liUseApexVersion As Integer = 3
                        Dim lsFileApexXsd As String = ""
                        'Laatse bestand nemen
                        Dim di As New IO.DirectoryInfo(IO.Path.GetDirectoryName(gsDirConfigCentraal))
                        Dim arr As IO.FileInfo() = di.GetFiles("APEX_*.XSD", System.IO.SearchOption.TopDirectoryOnly)
                        If arr.Length = 0 Then
                            MsgBox(TEKST(3258), vbExclamation, gsSoftwareNaam)
                            ' The component is disposed before this early exit, because the
                            ' cleanup at the end of the handler is never reached.
                            lRALVORIAApeXFunctions.Dispose()
                            Exit Sub
                        End If

                        ' A hidden sorted ListBox orders the file names as strings, and the last
                        ' item becomes the schema. Example: APEX_10.XSD sorts before APEX_2.XSD,
                        ' so APEX_2.XSD is chosen.
                        Dim lListForDate As New ListBox
                        With lListForDate
                            .Sorted = True
                            With .Items
                                .Clear()

                                'Handelen met FileInfoGegevens en toevoegen aan de listbox
                                If arr.Length > 0 Then
                                    For i As Integer = 0 To arr.Length - 1 Step 1
                                        lsLine = arr(i).Name
                                        .Add(lsLine)
                                    Next
                                End If
                            End With
                            ' The file name is joined directly to gsDirConfigCentraal, so that
                            ' path must end with a separator.
                            lsFileApexXsd = gsDirConfigCentraal & .Items.Item(.Items.Count - 1).ToString()
                        End With

                        lVoortgang.Visible = True

                        If lButton.Name.ToLower = "btnApex2APRForTest".ToLower Then
                            ' lsReturnFileName gets the output folder only when the code is 0. If
                            ' the conversion fails or the dialog is cancelled, it stays unset and
                            ' the final message shows only its prefix.
                            If .CreateAPRFileFromApexXml(lsFileName, lsFolder, lsFileApexXsd, lVoortgang, liUseApexVersion).Code = 0 Then
                                lsReturnFileName = lsFolder
                            End If
                        Else
                            If .CreateASBFileFromApexXml(lsFileName, "ASB", lsFolder, lsFileApexXsd, lVoortgang).Code = 0 Then
                                lsReturnFileName = lsFolder
                            End If
                        End If

                    End With
                End If
            End If

        End With

        Try
            lRALVORIAApeXFunctions.Dispose()
            lRALVORIAApeXFunctions = Nothing
        Catch ex As Exception

        End Try
        ' This message appears whether or not a conversion ran.
        MsgBox("Gereed! " & lsReturnFileName)
    End Sub
    Public Sub SetDataLocationToAPEXXML(lsFileToConvert As String, ls80Record As String)

    End Sub

    ''' <summary>
    ''' The not-sent status item is handled here too, so clicking it opens the summary. The form is
    ''' disabled around the call and re-enabled even after an exception, because the Catch only
    ''' shows a message.
    ''' </summary>
    Private Sub mnEmailSummary_Click(sender As Object, e As EventArgs) Handles mnEmailSummary.Click, tstrpEmailNotSent.Click
        Me.Enabled = False
        Application.DoEvents()
        Try
            mnEmailSummarySub(sender, e)
        Catch ex As Exception
            MsgBox(TEKST(3321) & " " & ex.Message, MsgBoxStyle.Critical, gsSoftwareNaam)
        End Try

        Me.Enabled = True
        Application.DoEvents()
    End Sub
    Private Sub mnEmailSummarySub(sender As Object, e As EventArgs)
        Dim lsError As String
        Dim lbOk As Boolean = False

        Dim lEMailHandler As New RALVORIA.Email.RALVORIA_Email_Functions("EMAIL_LICENSE_KEY_PLACEHOLDER", lbOk, gsDirConfigCentraal, gsDirConfig, gsDirDatabase)
        If lbOk = False Then
            MsgBox(TEKST(3403), MsgBoxStyle.Information, gsSoftwareNaam)
            Exit Sub
        End If
        With lEMailHandler

            .LogFile = gsDirConfig & gsNameLogFile
            .ShowMessage = True
            .SoftwareNaam = gsSoftwareNaam

            .ShowKeyboardDynamically = gsToonKeyboardDynamisch
            .DirTabTipKeyboard = gsDirTabTipKeyboard

            .Icon = frmHoofdmenu.Icon

            Dim lFont As Font
            lFont = Nothing
            ' The font rule is the same as in the send handler, except that the grid size falls
            ' back to 11 when the alternative font is not applied.
            If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
                .FontsizeControl = gfFontInventarisatie.Size
                .FontsizeLabel = 13
                .FontsizeListbox = gfFontInventarisatie.Size
                .FontsizeMenu = gfFontInventarisatieMenu.Size
                .FontsizeGrid = gfFontInventarisatieGrid.Size
            Else
                .FontsizeGrid = 11
            End If

            Dim liPort As Integer = 25
            Try
                liPort = CInt(gsEmailSMTPPort)
            Catch ex As Exception

            End Try
            Dim lEmailSummary As RALVORIA.Email.RALVORIA_Email_Functions.SummarySentEmail_Result
            ' Takes the same SMTP globals as the send call, and also passes the start-up position
            ' index that StartUpPositionFormGetIndex returns for frmHoofdmenu.
            lEmailSummary = .EmailSummaryOfSentEmail(gsEmailSMTP, liPort, gsEmailVan, gsEmailVanNaam, gsEmailVan, gsEmailUseSSL, gsEmailUseAuthentication, gsEmailCredentialsAccount, gsEmailCredentialsPassword, gsRALVORIAGeneral.StartUpPositionFormGetIndex(frmHoofdmenu))
            If lEmailSummary.Result <> 0 Then

            ElseIf lEmailSummary.Result = 0 Then

            End If
            ' As after a send, the not-sent indicator follows the component's count of unsent
            ' mail.
            If .EmailCountNumberOfNotSentMail() > 0 Then
                frmHoofdmenu.tstrpEmailNotSent.Visible = True
            Else

                frmHoofdmenu.tstrpEmailNotSent.Visible = False
            End If
            lFont = Nothing

        End With
        Me.Enabled = True
        Application.DoEvents()

        Try
            lEMailHandler = Nothing
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Shows the progress form only when gsVoortgangOpenenProject is "1", then waits one second. It
    ''' prints a fixed PDF through the shell print verb and blocks until the print process exits;
    ''' the progress form is not closed here.
    ''' </summary>
    Private Sub Button1_Click_4(sender As Object, e As EventArgs)


        Dim lfrmVoortgang As New Voortgang
        If gsVoortgangOpenenProject = "1" Then
            With lfrmVoortgang
                .lblVoortganghead.Text = TEKST(2868)
                .lblVoortgang.Text = ""
                .BringToFront()
                .Show()

            End With
        End If
        System.Threading.Thread.Sleep(1000)


        Dim lPrintProcess As New System.Diagnostics.Process
        lPrintProcess.StartInfo.CreateNoWindow = True

        ' The print verb depends on the print handler registered for the file type, and
        ' WaitForExit blocks the UI thread until that process ends.
        lPrintProcess.StartInfo.Verb = "print"
        lPrintProcess.StartInfo.FileName = "D:/apps/document.pdf"
        lPrintProcess.Start()
        lPrintProcess.WaitForExit()

        Application.DoEvents()


        lPrintProcess.Close()

    End Sub

    Private Sub Button1_Click_5(sender As Object, e As EventArgs) Handles Button1.Click

        Dim lsResult As String = ""
        Dim lsErrorMessage As String = ""
        Try
            Dim myStreamReader As StreamReader

            ' Requests an address lookup for one fixed postcode, with the key in the x-api-key
            ' header, and shows the trimmed response body. Any failure is shown prefixed with
            ' "PROD:".
            Dim myWebRequest As HttpWebRequest = WebRequest.Create("https://api.postcodeapi.nu/v2/addresses/?postcode=1234AB")
            myWebRequest.Headers.Set("x-api-key", "POSTCODEAPI_KEY_PLACEHOLDER")

            Dim myHttpWebResponse As HttpWebResponse = myWebRequest.GetResponse()
            myStreamReader = New StreamReader(myHttpWebResponse.GetResponseStream())
            lsResult = myStreamReader.ReadToEnd()
            myStreamReader.Close()
            myHttpWebResponse.Close()
            lsResult = lsResult.Trim
            MsgBox(lsResult)
        Catch ex As Exception
            If lsErrorMessage <> "" Then lsErrorMessage &= vbCrLf
            lsErrorMessage &= "PROD: " & ex.Message
            MsgBox(lsErrorMessage, vbExclamation, gsSoftwareNaam)
        End Try


    End Sub

    Private Sub Button2_Click_3(sender As Object, e As EventArgs) Handles Button2.Click
        Dim lfrmVoortgang As BRABEVIO.Voortgang
        ' Hands project creation to the LAVS module, passing the declared progress-form variable.
        LAVS.LAVSCreateVelsaviaProject(lfrmVoortgang)
    End Sub

End Class

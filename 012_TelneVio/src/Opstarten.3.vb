' Runs the desktop application's startup from the command line to the modal main menu. Main turns
' the arguments into mode globals (cloud database, preparation, final check, local install) and a
' config folder, which may end in a project file name. It then validates that folder and the
' central config folder from Velsavia.ini, shows a splash, settles licensing and feature flags,
' and loads optional libraries only when their flag allows. After reading the ini files and lists,
' checking folders and opening the project database, it blocks in frmHoofdmenu.ShowDialog. Order
' matters: OpenDataDump before any ToDump, StelDefaultsIn before IniFileVelsaviaIni is read. A
' fatal setup error stops the process with End or leaves Main with Exit Sub.
Option Explicit On
Imports System.IO
Imports System.Text
Imports System.Timers
Imports System.Math
Imports RALVORIA
Imports RALVORIA.General
Imports IxdeRa.CLabo
Imports RALVORIA.Email.RALVORIA_Email_Functions
Imports RALVORIA.Camera
Imports RALVORIA.Asbestos.RALVORIA_Asbestos_Functions

Partial Module Opstarten

#Region "Start Application"
    '-----------------------------------------------------------------------------------------------------------------------------------------
    ' Main waar programma start
    '-----------------------------------------------------------------------------------------------------------------------------------------
    <STAThread()>
    Public Sub Main()


        Dim sStartText As String
        ' Filled by LAADTEKST; the value 1 makes Main return before any splash or licence step
        ' runs.
        Dim iPos As Integer
        Dim sUpdateText As String
        Dim bLibAction As Boolean
        Dim bLibSchreibfehler As Boolean

        ' Initialisatie van sommige default waarden
        ' ------------------------------------------
        Dim sExecutablePath As String = Application.ExecutablePath
        ' LastIndexOf returns -1 when there is no backslash, so the +1 turns that into 0 and the
        ' whole path is kept as the name; "C:\X\App.exe" gives "App.exe".
        gsExecutableName = sExecutablePath.Substring(sExecutablePath.LastIndexOf("\") + 1)

        ' Case-sensitive; a name without "TaldaTo Velsavia" stays unchanged. "TaldaTo Velsavia 2014.exe"
        ' gives "TaldaTo Velsavia Rapportage 2014.exe".
        gsExecutableRapportage = gsExecutableName.Replace("TaldaTo Velsavia", "TaldaTo Velsavia Rapportage")

        ' Both start empty so that, with no arguments, every later StartsWith and IndexOf test
        ' sees an empty string rather than Nothing.
        sStartText = ""
        sUpdateText = ""

        ' Onderzoek commandline
        ' ---------------------
        Application.EnableVisualStyles()

        ' Element 0 is the executable path, so UBound > 0 means at least one real argument.
        ' Arguments are joined with single spaces and trimmed, so "-DB" and "C:/Cfg/" become "-DB
        ' C:/Cfg/". Any quoting around an argument is lost in the join.
        Dim sArgs As String() = System.Environment.GetCommandLineArgs()
        If UBound(sArgs) > 0 Then
            Dim iLoop As Integer
            For iLoop = 1 To UBound(sArgs)
                sStartText = sStartText & sArgs(iLoop) & " "
            Next
            sStartText = Trim(sStartText)
        End If

        ' Holds the raw text for now; it is overwritten below once a leading RETUPD= token has
        ' been removed.
        gsCommandLine = sStartText
        ' Stays empty unless the first token is a RETUPD= update result. A non-empty value later
        ' writes Started.txt and shows the matching update message.
        Dim sStartTextFound As String = ""

        ' The prefix test is case-sensitive while the value compare below uses ToUpper. So
        ' "RETUPD=notpossibleb -VB C:/Cfg/" yields sStartTextFound "NOTPOSSIBLEB" and leaves "-VB
        ' C:/Cfg/" for the switch parsing.
        If sStartText.StartsWith("RETUPD=") Then
            sStartTextFound = sStartText
            ' The token always starts with "RETUPD=", so any space lies past index 0; with no
            ' space the whole text was the token and nothing is left to parse.
            If sStartTextFound.IndexOf(" ") > 0 Then
                sStartText = sStartTextFound.Substring(sStartTextFound.IndexOf(" ") + 1).Trim
                sStartTextFound = sStartTextFound.Substring(0, sStartTextFound.IndexOf(" ")).Trim
            Else
                sStartText = ""
            End If
            ' Any unrecognised value becomes "ELSE", which later selects the generic update
            ' message TEKST(3590).
            If sStartTextFound.ToUpper() = "RETUPD=NOTPOSSIBLEA" Then
                sStartTextFound = "NOTPOSSIBLEA"
            ElseIf sStartTextFound.ToUpper() = "RETUPD=NOTPOSSIBLEB" Then
                sStartTextFound = "NOTPOSSIBLEB"
            ElseIf sStartTextFound.ToUpper() = "RETUPD=NOTPOSSIBLEC" Then
                sStartTextFound = "NOTPOSSIBLEC"
            Else
                sStartTextFound = "ELSE"
            End If
        End If

        ' gsCommandLine keeps the switches: it is set after the RETUPD token is removed but before
        ' -DB, -VB and the others are stripped.
        gsCommandLine = sStartText

        Dim bCreated As Boolean
        ' Created before any switch test because gsRALVORIAGeneral.SetText is used for messages
        ' later in Main.
        gsRALVORIAGeneral = New RALVORIA_General_Functions("YOUR_LICENSE_KEY", bCreated)

        gbrapportagesFromCloud = False
        gbKISFromCloud = False
        ' A switch is found only when a space follows it. After the earlier Trim, a switch given
        ' as the last argument is not recognised, so the config folder must come after the
        ' switches.
        If sStartText.ToUpper.IndexOf("-DB ") > -1 Then
            ' -DB turns on both cloud flags together; the selector dialog below can still override
            ' them.
            gbrapportagesFromCloud = True
            gbKISFromCloud = True
            sStartText = sStartText.Replace("-DB ", "")
        End If

        gbModusVoorbereiding = False
        If sStartText.ToUpper.IndexOf("-VB ") > -1 Then
            gbModusVoorbereiding = True
            sStartText = sStartText.Replace("-VB ", "")
        End If

        ' Kept local and copied into gbMakeXMLWhenSaveASB only after the licence block, where it
        ' is also written to the data dump.
        Dim sFlagMakeXMLWhenSaveASB As String = "0"
        If sStartText.ToUpper.IndexOf("-APEXTEST ") > -1 Then
            sFlagMakeXMLWhenSaveASB = "1"
            sStartText = sStartText.Replace("-APEXTEST ", "")
        End If

        ' Passed as the third argument of every SetText call and handed on to the loaded
        ' libraries.
        gsShowTranslationNumbers = "0"
        If sStartText.ToUpper.IndexOf("-NR ") > -1 Then
            gsShowTranslationNumbers = "1"
            sStartText = sStartText.Replace("-NR ", "")
        End If

        Dim bSelector As Boolean = False
        If sStartText.ToUpper.IndexOf("-SEL ") > -1 Then
            bSelector = True
            sStartText = sStartText.Replace("-SEL ", "")
        End If

        ' -HYB and -LOC only ever set their flag to True here; Main never resets them to False.
        If sStartText.ToUpper.IndexOf("-HYB ") > -1 Then
            gbHybrideDB = True
            sStartText = sStartText.Replace("-HYB ", "")
        End If

        If sStartText.ToUpper.IndexOf("-LOC ") > -1 Then
            gbLocalInstallation = True
            sStartText = sStartText.Replace("-LOC ", "")
        End If

        ' With -SEL the dialog decides: No selects the cloud database, Yes the local one. Any
        ' other result, such as closing the dialog, keeps what -DB chose.
        If bSelector Then
            Select Case frmStartSelector.ShowDialog()
                Case Windows.Forms.DialogResult.No
                    gbrapportagesFromCloud = True
                    gbKISFromCloud = True
                Case Windows.Forms.DialogResult.Yes
                    gbrapportagesFromCloud = False
                    gbKISFromCloud = False
            End Select
        End If

        ' startDBlog runs only in cloud-database mode and before any other logging is opened.
        If gbrapportagesFromCloud Then
            startDBlog()
        End If

        gdStartTimer = Now()

        gsFlagEindcontrole = False
        gsNameLogFile = "Datadump_Velsavia2014.txt"
        Dim sTest As String = Application.ProductName
        gsASBExtension = "ASB"
        ' The final-check variant is detected from the product name, compared case-insensitively
        ' with or without ".exe". It switches the data-dump file name and turns the project
        ' extension from ASB to ECB, which the file-name parsing below depends on.
        If sTest.ToLower = gsExecutableName2016.ToLower Or sTest.ToLower & ".exe" = gsExecutableName2016.ToLower Then
            gsFlagEindcontrole = True
            gsNameLogFile = "Datadump_VelsaviaEindcontrole2016.txt"
            gsASBExtension = "ECB"
        End If


        PLANMODE = True
        'this is relicts from a forgotten feature. 
        If sStartText.StartsWith("PLAN") Then
            PLANMODE = True
            sStartText = sStartText.Substring(4).Trim
            If sStartText.StartsWith(",") Then
                sStartText = sStartText.Substring(1).Trim
            End If
        ElseIf sStartText.StartsWith("INV") Then
            PLANMODE = False
            sStartText = sStartText.Substring(3).Trim
            If sStartText.StartsWith(",") Then
                sStartText = sStartText.Substring(1).Trim
            End If
        End If
        ' What remains after all switches and prefixes is the config folder, optionally followed
        ' by a project file name.
        sUpdateText = sStartText

        ' Zet naam commandline gelijk aan gsDirConfig
        ' -------------------------------------------
        gsDirConfig = sUpdateText

        ' Haal eventueel projectnaam weg indien controle asb wordt gestart
        ' ----------------------------------------------------------------
        Dim iBackslash As Integer

        ' If the text ends in "." plus gsASBExtension, the part after the last forward slash is
        ' the project file, mode "1". For "C:/Data/Cfg/proj.ASB", InStrRev gives 12, so iBackslash
        ' is 13, the name is "proj.ASB" and Left keeps 11 characters, "C:/Data/Cfg". Only "/" is
        ' searched as the separator.
        If Len(gsDirConfig) >= 4 And
            UCase$(Right$(gsDirConfig, 4)) = "." & gsASBExtension.ToUpper Then
            iBackslash = InStrRev(gsDirConfig, "/") + 1
            gsyriLinrAsbName = Mid$(gsDirConfig, iBackslash)
            gsyriLinrMode = "1"
            gsDirConfig = Left$(gsDirConfig, iBackslash - 2)
        ElseIf Len(gsDirConfig) >= 4 And
            UCase$(Right$(gsDirConfig, 4)) = ".###" Then
            iBackslash = InStrRev(gsDirConfig, "/") + 1
            gsyriLinrAsbName = Mid$(gsDirConfig, iBackslash)
            If gsFlagEindcontrole Then
                Mid$(gsyriLinrAsbName, Len(gsyriLinrAsbName) - 2) = gsASBExtension
            Else
                Mid$(gsyriLinrAsbName, Len(gsyriLinrAsbName) - 2) = "asb"
            End If
            gsyriLinrMode = "2"
            gsDirConfig = Left$(gsDirConfig, iBackslash - 2)
        Else
            ' Empty mode and name mean no project file was given; the splash choice below branches
            ' on this.
            gsyriLinrMode = ""
            gsyriLinrAsbName = ""
        End If


        gsDirConfig = ProperPath(gsDirConfig)

        ' Bepaal volledige pad tot executable file
        ' ----------------------------------------
        Dim assemblyPath As String
        assemblyPath = System.AppDomain.CurrentDomain.BaseDirectory()
        ' BaseDirectory ends with a separator, so GetDirectoryName of "C:\App\" returns "C:\App"
        ' before ProperPath is applied.
        gsDirProgram = ProperPath(Path.GetDirectoryName(assemblyPath))

        ' Controleer validiteit van de programmadirectory opgegeven op commandline
        ' ------------------------------------------------------------------------
        If gsDirConfig = "" Or Not (Directory.Exists(gsDirConfig)) Then
            If gsDirConfig = "" Or Not (Directory.Exists(gsDirConfig)) Then
                If gsDirConfig = "" Then
                    gsDirConfig = "niet (correct) aangegeven in snelkoppeling"
                End If
                MessageBox.Show("Programma kan niet opgestart worden omdat de snelkoppeling niet juist is of de applicatie rechtstreeks wordt gestart!" & vbNewLine & vbNewLine &
                                "Zie het document 'Configuratiemogelijkheden TaldaTo Velsavia' op www.software-docs.example/DOCU voor informatie hoe een snelkoppeling gemaakt moet worden of neem contact op met uw Helpdesk" & vbNewLine & vbNewLine &
                                "Config=" & gsDirConfig, gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End
                Exit Sub
            End If
        End If


        ' set Cursor
        ' ----------
        Cursor.Current = Cursors.WaitCursor
        ' DoEvents lets the wait cursor appear before the slower steps that follow.
        Application.DoEvents()

        ' Bepaal default globale aantal op te nemen velden
        ' ------------------------------------------------
        giNrFields2Record = 58

        ' Bepaal de instellingen voor RALVORIA-cloud
        ' -------------------------------------
        gbModusCloud = False
        ' Cloud mode is enabled purely by the presence of GCSCLOUD.INI in the program folder; the
        ' ini object is kept in IniFileCloud.
        If System.IO.File.Exists(gsDirProgram & "GCSCLOUD.INI") Then
            IniFileCloud = New RALVORIA.General.iniFile(gsDirProgram & "GCSCLOUD.INI")
            gbModusCloud = True
        End If

        ' Openen data-dump
        ' ----------------
        OpenDataDump()
        ToDump("Start program: " & DateTime.Now)

        ' Stel defaults in
        ' ----------------
        StelDefaultsIn()

        ' Vind Config centraal
        ' --------------------
        gsDirConfigCentraal = ""
        ' IniFileVelsaviaIni is not assigned in this method, so this check must stay after
        ' StelDefaultsIn.
        If IO.File.Exists(IniFileVelsaviaIni.FileName) Then
            gsDirConfigCentraal = ProperPath(IniFileVelsaviaIni.GetAppSetting("Directories", "ConfigCentraal", ""))
        End If
        ' Without a valid ConfigCentraal folder from Velsavia.ini, startup stops here. Every later
        ' path to shared config, DLL loading and template databases is built on this folder.
        If gsDirConfigCentraal = "" Or Not Directory.Exists(gsDirConfigCentraal) Then
            If gsDirConfigCentraal = "" Then
                gsDirConfigCentraal = "niet (correct) aangegeven in Velsavia.ini"
            End If
            MessageBox.Show("Programma kan niet opgestart worden omdat er in Velsavia.ini geen verwijzing naar \Config centraal aanwezig is!" & vbNewLine & vbNewLine &
                               "Pas dit aan in het betreffende bestand of neem contact op met uw Helpdesk" & vbNewLine & vbNewLine &
                              "ConfigCentraal=" & gsDirConfigCentraal, gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End
        End If

        ' -LOC needs ConfigCentraalLAN in Velsavia.ini to name an existing folder. An empty value
        ' fails Directory.Exists and ends the process.
        If gbLocalInstallation Then
            Dim sConfigDirLAN As String = ProperPath(IniFileVelsaviaIni.GetAppSetting("Directories", "ConfigCentraalLAN", ""))
            If Not Directory.Exists(sConfigDirLAN) Then
                MessageBox.Show("Programma kan niet opgestart worden omdat er in Velsavia.ini geen verwijzing naar \Config centraal LAN aanwezig is!" & vbNewLine & vbNewLine &
                               "Pas dit aan in het betreffende bestand of neem contact op met uw Helpdesk" & vbNewLine & vbNewLine &
                              "ConfigCentraalLAN=" & sConfigDirLAN, gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End
            End If
            ' kopieer evt. aangepaste Config bestanden van Netwerk
            Dim sArguments As String = " """ & sConfigDirLAN.Substring(0, sConfigDirLAN.Length - 1) & """" & " """ & gsDirConfigCentraal.Substring(0, gsDirConfigCentraal.Length - 1) & """" & " /XO "
            ' The progress form is shown only while robocopy runs and is hidden right after it
            ' exits.
            Dim frmVoortgang As Voortgang = Nothing
            frmVoortgang = New Voortgang
            With frmVoortgang
                .lblVoortganghead.Text = "TaldaTo Velsavia: Kopiëren Configuratie bestanden van Netwerk"
                .lblVoortgang.Text = ""
                .BringToFront()
                .Show()
            End With
            Application.DoEvents()
            Dim process1 As New System.Diagnostics.Process
            ' Use ProcessStartInfo class
            Dim startInfo As New System.Diagnostics.ProcessStartInfo("robocopy", sArguments)
            startInfo.WindowStyle = ProcessWindowStyle.Hidden
            ' UseShellExecute must be False for RedirectStandardOutput to be allowed.
            startInfo.UseShellExecute = False
            startInfo.RedirectStandardOutput = True
            process1.StartInfo = startInfo
            process1.Start()
            ' Synchronously read the standard output of the spawned process.
            Dim output As String
            ' The output is read to the end before WaitForExit; waiting first could block if
            ' robocopy fills the output buffer.
            output = process1.StandardOutput.ReadToEnd()
            ToDump("Copy Config files" & vbNewLine & output)
            process1.WaitForExit()
            frmVoortgang.Hide()
            frmVoortgang = Nothing
        End If

        ' Read node describing ini file
        ' -----------------------------
        goNodeFormAction = New Dictionary(Of String, String)
        IniNodeFormAction = New General.iniFile(gsDirConfigCentraal & "ConfigAlgemeen.ini")
        If Not (IO.File.Exists(IniNodeFormAction.FileName)) Then
        Else
            Dim iNr As Integer = 1
            Dim sNode As String = ""
            Dim sFormCode As String = IniNodeFormAction.GetAppSetting("NodeFormAction" & iNr.ToString, "FormulierCode", "")
            While Not String.IsNullOrEmpty(sFormCode)
                ' The node key comes from NodeWvb in preparation mode and from NodeInv otherwise;
                ' a section without that key is skipped.
                If gbModusVoorbereiding Then
                    sNode = IniNodeFormAction.GetAppSetting("NodeFormAction" & iNr.ToString, "NodeWvb", "")
                Else
                    sNode = IniNodeFormAction.GetAppSetting("NodeFormAction" & iNr.ToString, "NodeInv", "")
                End If
                If Not String.IsNullOrEmpty(sNode) Then
                    ' Dictionary.Add throws ArgumentException if the same node name appears in two
                    ' sections.
                    goNodeFormAction.Add(sNode, sFormCode)
                End If
                iNr = iNr + 1
                sFormCode = IniNodeFormAction.GetAppSetting("NodeFormAction" & iNr.ToString, "FormulierCode", "")
            End While
        End If

        ' Tekst laden
        ' -----------
        LAADTEKST(iPos)
        If iPos = 1 Then
            Exit Sub
        End If


        ' Informeren eerdere update mislukt
        If sStartTextFound <> "" Then
            ' Started.txt is overwritten with the current time. Any I/O error is swallowed so a
            ' failed write never stops startup.
            Dim fs1 As FileStream
            Dim w1 As StreamWriter
            Try
                fs1 = New FileStream(gsDirProgram & "Started.txt", FileMode.Create)
                w1 = New StreamWriter(fs1, Encoding.Default)
                w1.WriteLine(Now.ToString)
                w1.Close()
                Application.DoEvents()
            Catch ex As Exception

            End Try
            ToDump("Error during update " & sStartTextFound)

            ' Each known update result shows its own text, both in a message box and in the data
            ' dump; "ELSE" falls through to TEKST(3590).
            If sStartTextFound = "NOTPOSSIBLEA" Then
                MsgBox(TEKST(3587), MsgBoxStyle.Information, gsSoftwareNaam)
                ToDump("      > " & TEKST(3587))
            ElseIf sStartTextFound = "NOTPOSSIBLEB" Then
                MsgBox(TEKST(3588), MsgBoxStyle.Information, gsSoftwareNaam)
                ToDump("      > " & TEKST(3588))
            ElseIf sStartTextFound = "NOTPOSSIBLEC" Then
                MsgBox(TEKST(3589), MsgBoxStyle.Information, gsSoftwareNaam)
                ToDump("      > " & TEKST(3589))
            Else
                MsgBox(TEKST(3590), MsgBoxStyle.Information, gsSoftwareNaam)
                ToDump("      > " & TEKST(3590))
            End If
            ' Cleared so the notice is not shown again later in Main.
            sStartTextFound = ""
        End If

        gdDateStart = DateTime.Now
        ' Tracks which splash is up: "" means one of the form splashes, "NEWBATCH" the badge
        ' splash when a project file was given, and "New" the library splash. The progress updates
        ' further down branch on this value.
        gsTypeOfSplash = ""
        If gsDirConfigCentraal <> "" Then
            ' If the application library cannot be loaded, Main returns before any splash is
            ' shown.
            If Not General_2017.LoadInstanceApplicationDLL(gsDirConfigCentraal) Then
                MsgBox(gsRALVORIAGeneral.SetText(RALVORIA.Applications.RALVORIA_Applications_Texts.Parameters.T_0004, TEKST(RALVORIA.Applications.RALVORIA_Applications_Texts.Parameters.T_0004), gsShowTranslationNumbers), MsgBoxStyle.Exclamation, gsSoftwareNaam)
                Exit Sub
            End If
            If Not IsNothing(gsRALVORIAApplications) Then
                Dim sTitle As String
                Dim sSubTitle As String

                Dim bmp As Bitmap = Nothing
                ' In the final-check variant the icon resource is loaded inside Try, so a failure
                ' leaves bmp as Nothing and the splash is shown without it.
                If gsFlagEindcontrole Then
                    sTitle = gsRALVORIAGeneral.SetText(RALVORIA.Asbestos.RALVORIA_Asbestos_Texts.Parameters.T_3868, TEKSTEN(RALVORIA.Asbestos.RALVORIA_Asbestos_Texts.Parameters.T_3868), gsShowTranslationNumbers)
                    Try
                        bmp = My.Resources.Resources.TaldaTo_Velsavia_Eindcontrole_2016_Icon_265
                    Catch einde As Exception
                    End Try
                Else
                    sTitle = gsRALVORIAGeneral.SetText(RALVORIA.Asbestos.RALVORIA_Asbestos_Texts.Parameters.T_3865, TEKSTEN(RALVORIA.Asbestos.RALVORIA_Asbestos_Texts.Parameters.T_3865), gsShowTranslationNumbers)
                    ' Subtitles are chosen only when no project file was given; with a project
                    ' file the badge splash is used and no title text is needed.
                    If gsyriLinrMode = "" Then
                        If gbModusVoorbereiding Then
                            sSubTitle = gsRALVORIAGeneral.SetText(RALVORIA.Asbestos.RALVORIA_Asbestos_Texts.Parameters.T_3867, TEKSTEN(RALVORIA.Asbestos.RALVORIA_Asbestos_Texts.Parameters.T_3867), gsShowTranslationNumbers)
                            Try
                            Catch einde As Exception
                            End Try
                        Else
                            sSubTitle = gsRALVORIAGeneral.SetText(RALVORIA.Asbestos.RALVORIA_Asbestos_Texts.Parameters.T_3866, TEKSTEN(RALVORIA.Asbestos.RALVORIA_Asbestos_Texts.Parameters.T_3866), gsShowTranslationNumbers)
                            Try
                            Catch einde As Exception
                            End Try
                        End If
                    Else
                        gsTypeOfSplash = "NEWBATCH"
                    End If
                End If

                If gsTypeOfSplash = "NEWBATCH" Then
                    gsRALVORIAApplications.SplashScreenBadgeShow(Nothing)
                Else
                    If gsFlagEindcontrole Then
                        Dim position As Integer
                        ' The splash position index is read from the ini in the local config
                        ' folder, the final-check variant using its own ini file name.
                        position = gsRALVORIAGeneral.StartUpPositionFormGetIndexFromIni("Main", gsDirConfig & "TaldaTo Velsavia Eindcontrole.ini")
                        gsRALVORIAApplications.SplashScreenShow(gsDirConfigCentraal, "TaldaTo Velsavia", "Eindcontrole 2016", sTitle, TEKST(191) & " " & gsVersie, bmp, position)
                    Else
                        Dim position As Integer
                        position = gsRALVORIAGeneral.StartUpPositionFormGetIndexFromIni("Main", gsDirConfig & "Velsavia.ini")
                        gsRALVORIAApplications.SplashScreenShow(gsDirConfigCentraal, "", sSubTitle, sTitle, TEKST(191) & " " & gsVersieFull, Nothing, position)
                    End If
                    gsTypeOfSplash = "New"
                End If
            End If
        End If

        ' Fallback when the application library is absent: the form splash is picked by variant,
        ' by whether a project file was given, by cloud mode and by preparation mode. A project
        ' file always gives frmBadge outside the final check.
        If gsTypeOfSplash = "" Then
            If gsFlagEindcontrole Then
                If gbModusVoorbereiding Then
                    frmSplashEindcontroleWerkvoorbereiding.Show()
                Else
                    frmSplashEindcontrole.Show()
                End If
            Else
                If gsyriLinrMode = "" Then
                    If gbModusCloud Then
                        If gbModusVoorbereiding Then
                            frmSplashCloudVoorbereiding.Show()
                        Else
                            frmSplashCloudInventarisatie.Show()
                        End If
                    Else
                        If gbModusVoorbereiding Then
                            frmSplashVoorbereiding.Show()
                        Else
                            frmSplash.Show()
                        End If
                    End If
                Else
                    frmBadge.Show()
                End If
            End If
        End If

        Dim sTempValue2
        sTempValue2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\RALVORIA\Velsavia Inventarisatie", "Config", "-1")

        bLibSchreibfehler = False

        Dim fs As FileStream
        Dim w As StreamWriter
        Try
            ' Started.txt is written again for the normal start, with the same overwrite and
            ' silent error handling as above.
            fs = New FileStream(gsDirProgram & "Started.txt", FileMode.Create)
            w = New StreamWriter(fs, Encoding.Default)
            w.WriteLine(Now.ToString)
            w.Close()
            Application.DoEvents()
        Catch ex As Exception

        End Try


        ' Set cursor
        ' ----------
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        ' Set Default values, ProjectNieuw and DetectAanmeldingFlag
        ' ---------------------------------------------------------
        gsProjectNieuwEigenDatabase = "0"
        gsStandaardBronnenModus = "0"
        gsDetectAanmeldingFlag = "0"
        gsLAVSExportFlag = "0"
        gsFlagMarker = "0"  ' Er mag geen markeerinstrument worden gebruikt
        gsFlagAPEX = "0"
        gsFlagBarcode = "0"
        gsFlagFibrecount = "0"
        gsFlagTimewax = "0"
        gsFlagMileStones = "0"
        gsFlagNEN2991 = "0"
        gsFlagPostcodeNLAPI = "0"
        gsFlagMarkerPlus = "0"
        gsFlagQRDownload = "0"
        gsFlagRisicobeoordelingBRL = "0"
        gsFlagImportVanBestaandProject = "0"

        ' In the demo build the environment detection and the whole licence check are skipped.
        If ASBESTDEMO Then

        Else

            ' Bepaal of ontwikkelomgeving
            ' ---------------------------
            gbOntwikkelomgeving = False
            ' Development mode is detected by comparing the lowercased program folder with three
            ' fixed paths; the last literal is lowercased so it compares the same way.
            If gsDirProgram.ToLower = "c:\apps\taldato velsavia 2014\program\" Then gbOntwikkelomgeving = True
            If gsDirProgram.ToLower = "c:\apps\taldato velsavia 2014 plus\program\" Then gbOntwikkelomgeving = True
            If gsDirProgram.ToLower = "D:\Apps4.0\Taldato Velsavia 2014 Plus\Program\".ToLower Then gbOntwikkelomgeving = True

            ' Check license details
            ' ---------------------
            Dim bBBIRecognized As Boolean
            ' The BBI check runs first except in the final-check variant, which goes straight to
            ' CryptoLicensing.
            If Not gsFlagEindcontrole Then
                BBI(False, bBBIRecognized)
                If (gbMakeDataDump) Then ToDump("")
            Else
                bBBIRecognized = False
            End If

            If Not bBBIRecognized Then
                ' When License91Inventarisatie.txt exists, a first attempt with False and "1" is
                ' made, and only if that fails a second with True and "2". Without the file, a
                ' single attempt with True and "1" is made.
                If IO.File.Exists(gsDirProgram & "License91Inventarisatie.txt") Then
                    BBICryptolicensing(False, bBBIRecognized, "1")
                    If Not bBBIRecognized Then
                        BBICryptolicensing(True, bBBIRecognized, "2")
                    End If
                Else
                    BBICryptolicensing(True, bBBIRecognized, "1")
                End If
                gsLicentieType = "CRYPTO"
                If (gbMakeDataDump) Then ToDump("Licentie Crypto OK: " & gsCopyProtectionUser)

            Else
                gsLicentieType = "BBI"
                If (gbMakeDataDump) Then ToDump("Licentie BBI OK: " & gsCopyProtectionUser)
            End If

            ' Aanmaken Melding of Rapport
            ' ---------------------------
            gbVoorbeeld = False

            ' CryptoLicensing
            ' ---------------
            gsLicentieType = "CRYPTO"
            gsFlagComplexModule = "1"
        End If


        ' Make Eindoontroleflag
        ' ---------------------
        If gsFlagEindcontrole Then gsLAVSExportFlag = "0"
        ' The -APEXTEST switch captured earlier is applied only now, after the licence block.
        gbMakeXMLWhenSaveASB = False
        If sFlagMakeXMLWhenSaveASB = "1" Then
            gbMakeXMLWhenSaveASB = True
        End If
        If gbMakeDataDump Then
            ToDump("gbMakeXMLWhenSaveASB: " & gbMakeXMLWhenSaveASB.ToString)
        End If

        ' Als er geen werkvoorbereiding is dan ook geen QR Download flag 
        ' ----------------------------------------------------------------------

        If gsFlagQRDownload = "1" AndAlso Not gbModusVoorbereiding Then
            gsFlagQRDownload = "0"
        End If

        ' Timewax => always use Milestones
        ' --------------------------------

        If gsFlagTimewax = "1" Then
            gsFlagMileStones = "1"
        End If

        ' Make FlagMarkerPlus
        ' -------------------

        gsFlagMarkerPlus = "0"
        If bLibSchreibfehler Then gsFlagMarkerPlus = "1"

        ' APEX
        '----------------------------------------------------------------------------

        gsFlagAPEX = "1"
        If gsFlagAPEX = "1" Then
            ' "2" marks that APEX was wanted but its DLL could not be loaded, as distinct from
            ' "0".
            If Not LoadInstanceAPEXDLL() Then gsFlagAPEX = "2"

        End If


        ' Reporting library
        ' --------------------
        gsFlagReportingLibrary = "0"
        If gsFlagReportingLibrary = "0" Then
            If LoadInstanceReportingLibrary() Then gsFlagReportingLibrary = "1"
        End If

        ' get email library.
        ' --------------------
        gsFlagEmailLibrary = "0"
        If gsFlagEmailLibrary = "0" Then
            ' The e-mail flag becomes "1" only when the library loads and both template databases
            ' exist in the central config folder.
            If LoadInstanceEmailLibrary() Then
                If IO.File.Exists(gsDirConfigCentraal & "EMailSent_sjabloon.mdb") And
                    IO.File.Exists(gsDirConfigCentraal & "EMailDatabaseAddresses_sjabloon.mdb") Then
                    gsFlagEmailLibrary = "1"
                End If
            End If
        End If

        ' Make FlagBarcode
        ' ----------------
        gsFlagBarcode = "1"

        'Geinstalleerde flags 
        If gsFlagMarker = "0" Then
            ' The marker module is enabled by the presence of Velsavia CHJ.INI in the central config
            ' folder.
            If IO.File.Exists(gsDirConfigCentraal & "Velsavia CHJ.INI") Then
                gsFlagMarker = "1"
            End If
        End If
        ' gsFlagUitEmail is not reset in this method; only a value of "0" lets the NPUE.ini check
        ' turn it on.
        If gsFlagUitEmail = "0" Then
            ' E-mail is enabled by the presence of Velsavia NPUE.ini in the central config folder.
            If IO.File.Exists(gsDirConfigCentraal & "Velsavia NPUE.ini") Then
                gsFlagUitEmail = "1"
            End If
        End If

        'Activation Detect Pubilcatiereeks versie 2.6 compatible
        gsRemoteAddressActive = ""
        ' Flag "2" selects the second endpoint and is then folded back to "1", so later code sees
        ' only "0" or "1" plus the chosen address.
        If gsDetectAanmeldingFlag = "1" Then
            gsRemoteAddressActive = "https://labuitwisseling.detectbv.nl:8444/Labuitwisseling.svc"
        ElseIf gsDetectAanmeldingFlag = "2" Then 'Activation Detect labuitwisseling
            gsRemoteAddressActive = "https://labuitwisseling.detectbv.nl:9443/Labuitwisseling.svc"
            gsDetectAanmeldingFlag = "1"
        End If


        ' Fibre counting takes priority: it turns the detect registration off, but
        ' gsRemoteAddressActive keeps the address chosen above.
        If gsFlagFibrecount = "1" Then gsDetectAanmeldingFlag = "0"

        ' Lees eigen Formulieren in
        ' -------------------------
        If giNrFormulierData = 0 Then
            ' ReadOwnForms runs on a background thread that is not joined, so Main goes on loading
            ' while the own forms are read.
            Dim oEigenFormulierTh As New System.Threading.Thread(AddressOf ReadOwnForms)
            oEigenFormulierTh.Start()
        Else
            gbFlagEigenFormulierenIngelezen = True
        End If

        ' Bepaal het fysisch aantal toestellen dat op de pc kan aangesloten worden
        ' ------------------------------------------------------------------------
        gsRALVORIAAlgemeen.BepaalDigit()


        ' Lees Ini in 
        ' -----------
        If Not (IO.File.Exists(IniFileVelsaviaIni.FileName)) Then
            ToDump("IniFile bestaat niet=" & IniFileVelsaviaIni.FileName)
            MessageBox.Show(TEKST(143) & " '" & IniFileVelsaviaIni.FileName & "' " & TEKST(144), gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information)
            gbConfigFromStart = True
            CloseSplashScreens()
            frmConfig.ShowDialog()
        Else
            ' Lees lijst in
            ' -------------
            ToDump("ReadIni")
            ' ReadIni with "START" must come before ReadLijsten and before the inspector count is
            ' checked below.
            ReadIni("START")
            ToDump("ReadLijsten")
            ReadLijsten()
            ToDump("Exit ReadLijsten")

            ' Bepaal aantal inspecteurs
            ' -------------------------
            If giNrInspecteurs < 1 Then
                ' With no inspector configured Main ends after this message; nothing further is
                ' loaded.
                MsgBox(gsRALVORIAGeneral.SetText(4350, TEKST(4350), gsShowTranslationNumbers), MsgBoxStyle.Exclamation, gsSoftwareNaam)
            Else
                ' Load gsRALVORIAApplications
                ' ----------------------
                If IsNothing(gsRALVORIAApplications) Then
                    ' The application library is loaded here only if the splash step did not
                    ' already load it.
                    If Not General_2017.LoadInstanceApplicationDLL(gsDirConfigCentraal) Then
                        MsgBox(gsRALVORIAGeneral.SetText(RALVORIA.Applications.RALVORIA_Applications_Texts.Parameters.T_0004, TEKST(RALVORIA.Applications.RALVORIA_Applications_Texts.Parameters.T_0004), gsShowTranslationNumbers), MsgBoxStyle.Exclamation, gsSoftwareNaam)
                        Exit Sub
                    End If
                End If
                gsRALVORIAApplications.SoftwareNaam = gsSoftwareNaam
                ' gsLogPermission read here is passed into LogToDBdirect when the start is logged.
                gsLogPermission = gsRALVORIAApplications.LogPermissionRead(gsDirConfigCentraal & "ConfigAlgemeen.ini")

                ToDump("Trace A")
                ' Load gsRALVORIAAsbestos
                ' ------------------
                If Not General_2017.LoadInstanceAsbestosDLL(gsDirConfigCentraal, gsDirConfig, gsNameLogFile, gbMakeDataDump) Then
                    MsgBox(gsRALVORIAGeneral.SetText(RALVORIA.Applications.RALVORIA_Applications_Texts.Parameters.T_0003, TEKST(RALVORIA.Applications.RALVORIA_Applications_Texts.Parameters.T_0003), gsShowTranslationNumbers), MsgBoxStyle.Exclamation, gsSoftwareNaam)
                    Exit Sub
                End If
                gsRALVORIAAsbestos.SoftwareName = gsSoftwareNaam
                gsRALVORIAAsbestos.DirTabTipKeyboard = gsDirTabTipKeyboard
                gsRALVORIAAsbestos.ShowKeyboardDynamically = gsToonKeyboardDynamisch
                gsRALVORIAAsbestos.ShowTranslationNumbers = gsShowTranslationNumbers
                gsRALVORIAAsbestos.ProgramFolder = gsDirProgram
                gsRALVORIAAsbestos.FlagNEN2991 = gsFlagNEN2991
                ToDump("Trace B")
                ' Load milestones if flag is 1
                ' ----------------------------
                gsRALVORIAMilestones = Nothing
                ' The milestones library is optional: if loading leaves gsRALVORIAMilestones as
                ' Nothing, the flag drops to "0" so later code can rely on the flag alone.
                If gsFlagMileStones = "1" Then
                    If Not General_2017.LoadInstanceMilestonesDLL(gsDirConfigCentraal) Then
                    End If
                    If Not IsNothing(gsRALVORIAMilestones) Then
                        gsRALVORIAMilestones.SoftwareName = gsSoftwareNaam
                        gsRALVORIAMilestones.DirTabTipKeyboard = gsDirTabTipKeyboard
                        gsRALVORIAMilestones.ShowKeyboardDynamically = gsToonKeyboardDynamisch
                        gsRALVORIAMilestones.ShowTranslationNumbers = gsShowTranslationNumbers
                        gsRALVORIAMilestones.ProgramFolder = gsDirProgram
                        gsRALVORIAMilestones.FontInventarisatieGrid = ShowHide.gfFontInventarisatieGrid
                        Dim bSetAlternativeFont As Boolean = False
                        ' The alternative grid font is applied only in inventory mode, never in
                        ' preparation mode.
                        If Not gbModusVoorbereiding And ShowHide.gbSetAlternativeFontInventarisatie Then
                            bSetAlternativeFont = True
                        End If
                        gsRALVORIAMilestones.SetAlternativeFont = bSetAlternativeFont
                    End If
                    If IsNothing(gsRALVORIAMilestones) Then gsFlagMileStones = "0"
                End If


                ToDump("Trace B1")

                ToDump("Trace AA")

                ' Load gsGCSQRDownload
                ' --------------------
                gsGCSQRDownload = Nothing
                ' QR download is loaded regardless of its flag and may stay Nothing. A log file is
                ' set only when the data dump is active.
                If Not General_2017.LoadInstanceQRDownloadDLL(gsDirConfigCentraal) Then
                End If
                If Not IsNothing(gsGCSQRDownload) Then
                    gsGCSQRDownload.SoftwareName = gsSoftwareNaam
                    gsGCSQRDownload.ShowTranslationNumbers = gsShowTranslationNumbers
                    gsGCSQRDownload.configDir = gsDirConfig
                    If gbMakeDataDump Then gsGCSQRDownload.LogFile = gsDirConfig & gsNameLogFile
                End If


                ToDump("Trace BA")
                ' Read in Investigation Plans from Velsavia.ini
                ' --------------------------------------------
                If Not gsRALVORIAAsbestos.ReadInvestigationPlans(General_2017.giNrInvestigationPlans, General_2017.gsInvestigationPlan) Then
                    End
                End If
                ToDump("Read URL LAVS")
                Dim sTestLAVS As String = ""

                gsLAVSEndPointProdFromURL = ""
                gsLAVSEndPointInrFromURL = ""

                ' Load ShowHide
                ' -------------
                ToDump("Set ShowHide")

                ' A ShowHide file in the local config folder takes precedence over the central
                ' one; the final-check variant uses ShowHideEindcontrole.ini instead.
                If gsFlagEindcontrole Then
                    If IO.File.Exists(gsDirConfig & "ShowHideEindcontrole.ini") Then
                        IniFileShowHide = New General.iniFile(gsDirConfig & "ShowHideEindcontrole.ini")
                    Else
                        IniFileShowHide = New General.iniFile(gsDirConfigCentraal & "ShowHideEindcontrole.ini")
                    End If
                Else
                    If IO.File.Exists(gsDirConfig & "ShowHide.ini") Then
                        IniFileShowHide = New General.iniFile(gsDirConfig & "ShowHide.ini")
                    Else
                        IniFileShowHide = New General.iniFile(gsDirConfigCentraal & "ShowHide.ini")
                    End If
                End If


                ' The ShowHide ini, mode and central folder are assigned before ReadIniAlgemeen is
                ' called.
                gsRALVORIAAlgemeen.ShowHideRapportageIni = Nothing
                gsRALVORIAAlgemeen.ShowHideIni = IniFileShowHide

                gsRALVORIAAlgemeen.ModusWerkvoorbereiding = gbModusVoorbereiding

                gsRALVORIAAlgemeen.DirConfigCentraal = gsDirConfigCentraal

                ToDump("ReadIniAlgemeen")
                gsRALVORIAAlgemeen.ReadIniAlgemeen()
                '
                ' Voeg bedrijfsnaam uit TCP config. toe als bedrijfsnaam in DB leeg is
                ' --------------------------------------------------------------------
                If (gsRALVORIAAlgemeen.CompanyName = "" And gsCompanyTemp <> "") Then
                    gsRALVORIAAlgemeen.CompanyName = gsCompanyTemp
                End If
                If (gsRALVORIAAlgemeen.CompanyGCSID = "" And gsCompanyRALVORIABedrijfIDTemp <> "") Then
                    gsRALVORIAAlgemeen.CompanyGCSID = gsCompanyRALVORIABedrijfIDTemp
                End If

                ' Retrieve data with respect of supplymeasures of laboratory
                ' ----------------------------------------------------------
                If gbModusVoorbereiding Then
                    ' Storage locations are read only in preparation mode.
                    gsRALVORIAAlgemeen.ReadIniOpslaglocaties()
                End If

                ToDump("ReadTCPConfig")
                ' Lees TCP info in
                ' ----------------
                ReadTCPConfig()

                ' Check of camera beschikbaar is
                ' -------------------------------
                ToDump("Check IsCameraAvailable")
                gbCameraAvailable = False
                ' An exception from IsCameraAvailable is swallowed and leaves gbCameraAvailable
                ' False.
                Try
                    gbCameraAvailable = IsCameraAvailable()
                Catch ex As Exception
                End Try


                ' Voer controles uit
                ' ------------------
                ToDump("Check folders")

                ' If the folder checks fail, the configuration dialog opens instead of the main
                ' menu and Main then ends.
                If Not (ControleerMappen("START")) Then
                    gbConfigFromStart = True
                    CloseSplashScreens()
                    frmConfig.ShowDialog()
                Else

                    If gbModusVoorbereiding Then
                        ' The lab configuration is validated only in preparation mode; a failed
                        ' check sets gbMeldenOntbrekendeConfiguratieLabo for later use.
                        gbMeldenOntbrekendeConfiguratieLabo = Not (gsRALVORIAAlgemeen.ValideerConfiguratieLaboratorium(gsDirConfig, gsDirConfigCentraal))
                    End If

                    ToDump("Validate dates")
                    Dim dTest = Now()
                    ' The date is turned into text by implicit conversion with the current
                    ' culture. VALDATES uses it and writes its result back into sTest, which is
                    ' then logged.
                    Dim sDateTest As String = dTest.Date
                    ToDump(sDateTest)
                    VALDATES(sDateTest, sTest, bLibAction)
                    ToDump("Validate dates: " & sTest)
                    ToDump("gsDateFormat=" & gsDateFormat)

                    ' Controleer op validiteit leverancierscontract
                    ' ---------------------------------------------

                    KisModule.CheckKis()

                    ' Convert laboratorium info vanuit Communicatiedirectory
                    ' -------------------------------------------------------
                    gsRALVORIAAlgemeen.ConvertLaboratoryINI(gsDirCommunicatie, gsDirConfig, gsDirConfigCentraal)
                    ' Copy bestaand laboratoriumAlgemeen.ini uit ConfigCentraal indien niet aanwezig
                    ' in communicatiefolder
                    ' ----------------------------------------------------------------------
                    If IO.File.Exists(gsDirConfig & "LaboratoriumAlgemeen.ini") = False And IO.File.Exists(gsDirConfigCentraal & "LaboratoriumAlgemeen.ini") Then
                        IO.File.Copy(gsDirConfigCentraal & "LaboratoriumAlgemeen.ini", gsDirConfig & "LaboratoriumAlgemeen.ini")
                    End If

                    ' Data vanuit formulier vullen
                    ' ----------------------------
                    If (gbMakeDataDump) Then ToDump("Data meldingsformulier")
                    ValideerMelddata()

                    ' Make an instance of the PostcodeNL functions
                    ' --------------------------------------------
                    gsRALVORIAPostcodeNLFunctions = Nothing
                    gsRALVORIAPostcodeNLFunctionsMessage = ""
                    ToDump("gsFlagPostcodeNLAPI=" & gsFlagPostcodeNLAPI)
                    ' The PostcodeNL functions are used only when their flag is "1". A load
                    ' failure or a Nothing instance sets the flag back to "0", so the flag can be
                    ' trusted later.
                    If gsFlagPostcodeNLAPI = "1" Then
                        ToDump("gsFlagPostcodeNLAPI= load LoadInstancePoscodeNLFunctions")
                        If LoadInstancePoscodeNLFunctions() Then
                            ToDump("PostcodeNLAPI OK")
                            With gsRALVORIAPostcodeNLFunctions
                                .SoftwareName = gsSoftwareNaam
                                ' Key and secret are stored encrypted and decrypted with the
                                ' company RALVORIA ID. An empty value is passed on as it is.
                                sTest = gsRALVORIAAlgemeen.PostcodeNLAPIKey
                                .APIKey = sTest
                                If sTest <> "" Then
                                    gsRALVORIAAlgemeen.PostcodeNLAPIKeyDecrypted = PostcodeNLOntsleutelKeys(sTest, gsRALVORIAAlgemeen.CompanyGCSID)
                                    .APIKey = gsRALVORIAAlgemeen.PostcodeNLAPIKeyDecrypted
                                End If
                                sTest = gsRALVORIAAlgemeen.PostcodeNLAPISecret
                                .APISecret = sTest
                                If sTest <> "" Then
                                    gsRALVORIAAlgemeen.PostcodeNLAPISecretDecrypted = PostcodeNLOntsleutelKeys(sTest, gsRALVORIAAlgemeen.CompanyGCSID)
                                    .APISecret = gsRALVORIAAlgemeen.PostcodeNLAPISecretDecrypted
                                End If
                            End With
                        Else
                            ToDump("PostcodeNLAPI: DLL couldn't be loaded")
                            gsFlagPostcodeNLAPI = "0"
                        End If
                    End If
                    If IsNothing(gsRALVORIAPostcodeNLFunctions) Then gsFlagPostcodeNLAPI = "0"
                    ToDump("gsFlagPostcodeNLAPI uit=" & gsFlagPostcodeNLAPI)


                    ' Load DLL RALVORIA Graphics Marker Plus if FlagMarkerPlus is set
                    ' ----------------------------------------------------------
                    ToDump("gsFlagMarkerPlus=" & gsFlagMarkerPlus)
                    ToDump("gsFlagMarker=" & gsFlagMarker)
                    ' MarkerPlus depends on the marker flag: without marker it is turned off
                    ' before any load is attempted.
                    If (gsFlagMarker <> "1") Then
                        gsFlagMarkerPlus = "0"
                    End If
                    gsRALVORIAGraphicsMarkerPlusGeneral = Nothing
                    giRALVORIAGraphicsMarkerPlusGeneralIndex = 0
                    If gsFlagMarkerPlus = "1" Then
                        If Not LoadInstanceGraphicsMarkerPlusDLL(gsDirConfigCentraal) Then
                            ToDump("Niet te laden GM+ uit")
                            gsFlagMarkerPlus = "0"
                        End If
                        gsRALVORIAGraphicsMarkerPlusGeneral = Nothing
                    End If
                    ToDump("gsFlagMarkerPlus uit=" & gsFlagMarkerPlus)

                    ' Voortgang op splashscherm
                    ' -------------------------

                    If gsTypeOfSplash <> "" Then
                        If gsTypeOfSplash = "NEWBATCH" Then
                            gsRALVORIAApplications.SplashScreenBadgeSetProgress(TEKST(189))
                        Else
                            gsRALVORIAApplications.SplashScreenSetProgress(TEKST(189))
                        End If
                    Else
                        If frmSplash.Visible Then
                            frmSplash.StatusText(TEKST(189))
                            Application.DoEvents()
                        End If
                        If frmSplashVoorbereiding.Visible Then
                            frmSplashVoorbereiding.StatusText(TEKST(189))
                            Application.DoEvents()
                        End If
                        If frmSplashCloudVoorbereiding.Visible Then
                            frmSplashCloudVoorbereiding.StatusText(TEKST(189))
                            Application.DoEvents()
                        End If
                        If frmSplashCloudInventarisatie.Visible Then
                            frmSplashCloudInventarisatie.StatusText(TEKST(189))
                            Application.DoEvents()
                        End If
                        If frmSplashEindcontrole.Visible Then
                            frmSplashEindcontrole.StatusText(TEKST(189))
                            Application.DoEvents()
                        End If
                        If frmSplashEindcontroleWerkvoorbereiding.Visible Then
                            frmSplashEindcontroleWerkvoorbereiding.StatusText(TEKST(189))
                            Application.DoEvents()
                        End If
                    End If

                    ' In cloud-database mode the DB mode starts before the project database
                    ' connection is set.
                    If gbrapportagesFromCloud Then
                        gsRALVORIAApplications.SplashScreenSetProgress("start DB mode")
                        Application.DoEvents()
                        StartDBmode()
                    End If


                    If (gbMakeDataDump) Then ToDump("call dbSetConnection")
                    ' The database path comes from gsDirDatabase and gsProjectDatabase, which are
                    ' not assigned in this method. The connection is set first, then field lengths
                    ' are read, then checkDatabase runs on the same file.
                    dbSetConnection(gsDirDatabase & gsProjectDatabase)
                    If (gbMakeDataDump) Then ToDump("call dbSetConnection UIT")
                    BepaalLengteDatabaseVelden(gsDirDatabase & gsProjectDatabase)
                    checkDatabase(gsDirDatabase & gsProjectDatabase)


                    ' Clears the progress text after the database steps, except the badge splash,
                    ' which is given TEKST(189) again.
                    If gsTypeOfSplash <> "" Then
                        If gsTypeOfSplash = "NEWBATCH" Then
                            gsRALVORIAApplications.SplashScreenBadgeSetProgress(TEKST(189))
                        Else
                            gsRALVORIAApplications.SplashScreenSetProgress("")
                        End If
                    Else
                        If frmSplash.Visible Then
                            frmSplash.StatusText("")
                            Application.DoEvents()
                        End If
                        If frmSplashVoorbereiding.Visible Then
                            frmSplashVoorbereiding.StatusText("")
                            Application.DoEvents()
                        End If
                        If frmSplashCloudVoorbereiding.Visible Then
                            frmSplashCloudVoorbereiding.StatusText("")
                            Application.DoEvents()
                        End If
                        If frmSplashCloudInventarisatie.Visible Then
                            frmSplashCloudInventarisatie.StatusText("")
                            Application.DoEvents()
                        End If
                        If frmSplashEindcontrole.Visible Then
                            frmSplashEindcontrole.StatusText("")
                            Application.DoEvents()
                        End If
                        If frmSplashEindcontroleWerkvoorbereiding.Visible Then
                            frmSplashEindcontroleWerkvoorbereiding.StatusText("")
                            Application.DoEvents()
                        End If
                    End If

                    If gbMakeDataDump Then ToDump("Write log")

                    If gsMyIP = "" Then
                        Try
                            ' Takes the second address of the host entry. If the lookup fails or
                            ' there are fewer than two addresses, the exception is swallowed and
                            ' gsMyIP stays empty.
                            gsMyIP = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName()).AddressList(1).ToString()
                        Catch ex As Exception

                        End Try
                    End If
                    Dim oThisLocal As New MelleRia.Algemeen
                    oThisLocal.Activation = "YOUR_ACTIVATION_KEY"
                    ' A Nothing machine code is replaced by an empty string before it goes into
                    ' the start log text.
                    If IsNothing(gsCryptoLicenceMachinecode) Then
                        gsCryptoLicenceMachinecode = ""

                    End If

                    ' Logs the start with name, version, serial, company and machine data, using
                    ' the log permission read from ConfigAlgemeen.ini.
                    oThisLocal.LogToDBdirect(gsSoftwareNaam, gsVersie, gsSerienumLicentie, gsRALVORIAAlgemeen.CompanyName, gsRALVORIAAlgemeen.CompanyGCSID, gsSoftwareNaam & " opgestart", gsSoftwareNaam & " is opgestart. " & Now.ToString & ", versie=" & gsVersie & ", IP=" & gsMyIP & ", Machinecode=" & gsCryptoLicenceMachinecode, 80, 90, gsLogPermission)

                    ' CheckPKICertificate
                    ' -------------------
                    CheckPKICertificate()


                    ' Start Hoofdmenu op
                    ' ------------------
                    Try
                        ' The saved window position from Velsavia.ini is applied, then ShowDialog
                        ' blocks for the whole session. An error opening the menu is written to
                        ' the dump only when the data dump is active.
                        gsRALVORIAGeneral.StartUpPositionFormSet(frmHoofdmenu, "Main", gsDirConfig & "Velsavia.ini")
                        frmHoofdmenu.ShowDialog()
                    Catch ex As Exception
                        If gbMakeDataDump Then
                            ToDump("Error bij openen Hoofdmenuscherm! Error=" & ex.Message)
                        End If
                    End Try

                    Dim oCLS As New CryptoLicensingClass

                    ' The licence is released only after the main menu has closed, just before
                    ' Main returns and the application ends.
                    oCLS.ReleaseLicense()

                End If
            End If
        End If


    End Sub


#End Region

End Module

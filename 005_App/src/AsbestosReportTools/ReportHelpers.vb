' Holds shared report state and the helpers that size it, format it and send it out. The module
' keeps many public fields, arrays and grids that other report code reads and writes. Its routines
' resize those arrays, pad and buffer output lines, read a header file, check an INI option, drive
' keystroke output and close the application. Input text goes through ProcessInputText, which
' either filters characters and sends them with SendKeystrokes or splits the text into commands
' for General.LKE. Formatted fields go from PadAndFlush through PadToWidth into FlushLineBuffer,
' which writes finished pieces to file number 1. Several routines read or toggle flags in
' StaticTables and ReportBuilder, so each call can change what later calls do.
Imports App.Dialogs
Imports App.Folders
Imports App.IniFile
Imports RALVORIA.Asbestos.FileUtilities
Imports ZalroRel
Imports LookupTables
Imports ReportDiagnostics
Imports ReportGeneration
Imports Word = Microsoft.Office.Interop.Word

Namespace AsbestosReportTools
''' <summary>
''' A Module has no instances, so each Public field here exists exactly once and is shared by every
''' caller in the assembly that Friend limits it to; a value written on one path is what the next
''' reader sees.
''' </summary>
Friend Module ReportHelpers

    ''' <summary>
    ''' CheckIniOption uses this helper to test whether its option files exist; it is created when
    ''' the module is first used and lives for the whole session.
    ''' </summary>
    Public SystemHelper As New FileHelper
    Public PendingText As String

    Public TempNumber As Int16
    ' Tijdelijke autonummer in tabel bijv bij Aanvulcertifikaat
    Public TempAutoNumber As String
    ' Al of niet meteen printen
    Public PrintDirectly As Boolean
    ' Startdatum van de module en einddatum
    Public StartTime As Date
    Public EndTime As Date

    ' Tekens die niet gebruikt mogen worden in een bestandsnaam
    Public Const InvalidFileNameChars As String = "\/:*?""<>|"
    ' Berichtenbalk
    Public ReportFolder As String
    Public ReportFileName As String
    ' adreslijst
    Public AddressList(350) As String
    ' 0:straat, 1:postnummer, 2:plaats
    Public AddressParts(350) As String
    'verzendadres gekozen
    Public SelectedAddresses(350) As Int16

    ''' <summary>
    ''' These Word automation references live for the whole session, so every routine that assigns
    ''' them replaces the object the others are working with; only one application, document and
    ''' table are tracked at a time.
    ''' </summary>
    Public WordApplication As Word.Application
    Public WordDocument As Word.Document
    Public WordTable As Word.Table
    ''' <summary>
    ''' Current row and column inside WordTable, held as Int16, so positions above 32767 cannot be
    ''' stored.
    ''' </summary>
    Public TableRow As Int16
    Public TableColumn As Int16

    Public CopyOutputEnabled As Boolean

    ' 9-9-2011
    Public OutputSetting As String
    ''' <summary>
    ''' ExitApplication prefixes this path straight onto a file name with no separator added, so the
    ''' value must already end the way the joined path needs.
    ''' </summary>
    Public DefaultOutputPath As String
    Public OutputSetting2 As String

    ' 18-2-2010
    Public ExtraSetting As String

    ' De combinaties printercode/reportname voor een bepaald gebruikersnummer
    Public PrinterReportCombination As String
    ''' <summary>
    ''' PadToWidth sets this the first time it truncates a value, so its overflow message is shown
    ''' at most once; nothing in this module sets it back to False.
    ''' </summary>
    Public OverflowWarningShown As Boolean
    ' Het aantal maanden in het verleden
    Public PostMonthsBack As Integer
    ' Indexatiedatum: het aantal maanden in het verleden
    Public IndexMonthsBack As Integer
    ' Indexatiedatum: hoeveel dagen voor de nieuwe toegevoegd moet worden
    Public IndexDaysBefore As Integer
    ' Indexatiedatum: hoeveel dagen voor de nieuwe toegevoegd moet worden als het een startindexering is
    Public IndexStartDaysBefore As Integer

    ' De gegevens van het toetsenbord
    Public KeyboardData As String
    ' uitgebreide textbox routine ivm het bijhouden (en printen) van een tekst
    Public LineBuffer As String

    ' De mogelijkheid om de waarde van elke toegewezen variabele
    ' tijdelijk op te slaan en te herstellen
    Public SavedValue As Object
    Public SavedName As String

    ' De onafhankelijke waarde van een variabele
    Public IndependentValue As Object

    ' 0 = hoofd-dossiernummer
    Public FileNumbers(100) As String
    Public FileValues(100) As Object
    ' De verschillende dossiernummers ter beschikking
    Public AvailableFileNumbers(100) As Object
    Public FileSetting1 As String
    Public FileSetting2 As String
    Public FileSetting3 As String
    Public FileSetting4 As String

    ' Het adres van de gebruikersinstellingen, gemeenschappelijke waarden
    Public UserSettingsPath As String
    Public UserSettingsPath2 As String
    Public UserSettingsPath3 As String
    Public RefreshInterval As Int16

    ' Het pad naar het beveiligde mappentje
    Public SecureFolderPath As String
    Public SecureFolderPath2 As String

    ' De laatst gebruikte applicatie
    Public LastApplication As Int16

    ' Het pad naar de gemeenschappelijke bestanden (instellingen)
    Public SharedFilesPath As String
    Public SharedFilesPath2 As String
    ' Is iemand lid van de groep admin
    Public IsAdminMember As Int16
    ' De naam van het bestand waarin de datasets van de gebruiker staan
    Public UserDatasetFile As String

    ' Het pad naar de beveiliging (voor de eigen bestanden)
    Public SecurityPath As String
    ' De naam van het bestand waarin de gegevens van de gemeenschappelijke bestanden staan
    Public SharedDataFile As String
    ' Of de gegevens lokaal staan of niet
    Public IsLocalData As String
    ' de gegevens van de gebruiker
    Public UserData As String
    ' de gegevens van de groep
    Public GroupData As String

    ' De lokale directory
    Public LocalDirectory As String
    ' De directory van de gemeenschappelijke bestanden (instellingen)
    Public SharedDirectory As String
    Public SharedDirectory2 As String
    ' De voorwaarden van de rapporten
    Public ReportConditions As String

    ' Of het een nieuwe gebruiker is
    Public IsNewUser As String
    ' welk verslag er gelinkt moet worden
    ' 0=geen
    ' 1=Dit is het certificaat
    ' 2=dit is een aanvulcertificaat
    ' 3=Dit is het origineel
    Public LinkedReportType As String
    ' de plaats van het verslag
    Public ReportLocation As String
    ' Of het gezocht is met %
    Public WildcardSearch As String
    ' de gelinkte bestanden
    Public LinkedFiles As String
    ' De gebruikersinstellingen
    Public UserSetting1 As String
    Public UserSetting2 As String
    Public UserSetting3 As String
    Public UserSetting4 As String
    Public UserSetting5 As String
    Public UserSetting6 As String
    Public UserSetting7 As String
    Public UserSetting8 As String
    Public UserSetting9 As String
    Public UserSetting10 As String
    Public UserSetting11 As String
    Public UserSetting12 As String
    Public UserSetting13 As String
    ' Postfix van de bestandsnaam vd historiek
    Public HistoryFilePostfix As String
    ' Prefix van de bestandsnaam vd historiek
    Public HistoryFilePrefix As String
    Public HistorySetting1 As String
    Public HistorySetting2 As String
    Public HistorySetting3 As String
    Public HistorySetting4 As String
    Public HistorySetting5 As String
    Public HistorySetting6 As String
    Public CleanupMode As Integer
    Public OptionValue As Integer
    Public OptionText As String
    ' het aantal extra velden
    Public GroupCount As Int16
    ''' <summary>
    ''' Declared with upper bound 500, so it has 501 entries, indexes 0 to 500, the same
    ''' first-dimension range that ResizeGridArrays gives the grids.
    ''' </summary>
    Public ColumnCounts(500) As Int16
    Public ExtraFieldSetting1 As String
    Public ExtraFieldSetting2 As String
    ' postfix titel
    Public TitlePostfix As String
    ' prefix owner
    Public OwnerPrefix As String
    ' de naam van het programma
    Public ProgramName As String
    Public ProgramName2 As String
    ' C:\Program Files\Common Files
    Public CommonFilesPath As String
    ' De keuze van de bedrijven
    Public CompanyChoice As String
    ' Datum en uur
    Public DateTimeText As String
    Public DateTimeText2 As String
    ' de veldnaam
    Public Labels() As String
    ' het soort veld
    Public FieldTypes() As String
    ' de tabel waarin het veld zich bevindt
    Public FieldTables() As String
    ' de naam die aan de bookmark wordt gegeven
    Public BookmarkNames() As String
    ' Het soort van de koppeling
    Public LinkTypes() As String
    'volgnummer van de instelling
    Public SettingNumbers() As String
    'naam van de string met de verbinding
    Public ConnectionNames() As String
    'naam van de koppelstring
    Public LinkStrings() As String
    'fw in bookmarkformat
    Public BookmarkFormats() As String
    'Formule opdeling
    Public FormulaParts() As String
    ' Het keuzeveld
    Public ChoiceFields() As String
    ' toon
    Public ShowFlags() As String
    ' links
    Public LeftValues() As String
    ' rechts
    Public RightValues() As String
    ' De omschrijving van het veld
    Public FieldDescriptions() As String
    ' posteren+bevestigen
    Public PostFlags() As String
    Public ConfirmFlags() As String
    ' onderschrift+beschrijven
    Public Captions() As String
    Public Descriptions() As String
    ''' <summary>
    ''' FieldExtra1 to FieldExtra3 and the other one-dimensional field arrays start as Nothing;
    ''' ResizeStringArrays gives each of them the upper bound GroupCount and keeps the entries that
    ''' still fit.
    ''' </summary>
    Public FieldExtra1() As String
    Public FieldExtra2() As String
    Public FieldExtra3() As String
    ' Adreslijsten (telefoon, fax, mail)
    Public Suffixes(,) As String
    ''' <summary>
    ''' These two-dimensional grids stay Nothing until ResizeGridArrays gives them a first upper
    ''' bound of 500 and a second upper bound chosen by its caller.
    ''' </summary>
    Public PhoneList(,) As String
    Public FaxList(,) As String
    Public MailList(,) As String
    Public AddressGrid1(,) As String
    Public AddressGrid2(,) As String
    ' de layout van de verschillende soorten rapporten
    '10-10-2008
    Public ReportLayouts(,) As String
    Public ReportLayouts2(,) As String
    Public ReportLayouts3(,) As String
    Public ReportLayouts4(,) As String
    Public ReportLayouts5(,) As String
    '29-8-09
    Public GridM(,) As String
    ' info jobfase
    Public JobPhaseInfo(,) As String
    Public JobPhaseInfo2(,) As String
    '10-4-2009
    Public GridT(,) As String
    '15-8-2009
    Public GridR(,) As String
    ' extra velden
    Public ExtraFields(,) As String
    ' 20-11-09 Het logo van de brief
    Public LetterLogos(,) As String
    '5-11-08
    Public GridD(,) As String
    '5-11-08
    Public GridN(,) As String
    '8-09-09
    Public GridF(,) As String
    ' 15-9-09
    Public GridZ(,) As String
    '30-5-09
    Public GridV(,) As String
    '26-3-09
    Public GridFv(,) As String
    '17-9-09
    Public GridO(,) As String
    ' 18-9-09
    Public GridI(,) As String
    ' 30-9-09
    Public GridE(,) As String
    ' 2-12-09
    Public GridA(,) As String
    ' 3-12-09
    Public GridRow(,) As String
    ' 11-1-10
    Public Names(,) As String
    ' 13-1-10
    Public GridFe(,) As String
    ' 20-1-10
    Public GridEv(,) As String
    ' 17-8-11
    Public GridAt(,) As String
    ' 09-04-2013
    Public GridQh(,) As String
    Public GridP(,) As String
    Public GridTk(,) As String
    ' 5-1-12
    Public GridCs(,) As String
    ' 9-01-12
    Public GridU(,) As String
    ' 11-8-09
    Public Modes(,) As String
    ' 1-9-09
    Public GridL(,) As String
    ' 12-10-10
    Public ListSetting As String
    ' 12-10-10
    Public ListValues1() As String
    Public ListValues2() As String
    ' 31-5-10
    Public ListValues3() As String
    ' De velden waarvoor is gegroepeerd
    Public GroupedFields(,) As String
    ' 13-4-11
    Public GridQv(,) As String
    ' Het afdruktakenfix
    Public PrintJobFixes(,) As String
    ' 22-3-13
    Public GridEe(,) As String
    ' 8-8-13
    Public GridP7(,) As String
    Public GridSetting As String
    Public GridJ(,) As String
    ' 11-12-13
    Public GridZq(,) As String
    ' 12-3-14
    Public GridTw(,) As String
    ' 11-6-14
    Public GridG(,) As String
    ' 9-7-14
    Public GridB(,) As String

    ' 22-5-2015
    Public SettingA As String
    ' 25-5-2015
    Public SettingB As String
    ' 07-08-2015
    Public SettingC As String
    ' 28-8-2015
    Public SettingD As String
    ' 14-9-2015
    Public SettingE As String
    ' De keuze van de velden
    Public FieldChoice As String
    ' welke tabel wordt gebruikt?
    Public UsedTable As String
    ' Aantal velden die getoond moeten worden
    Public VisibleFieldCount As Int16
    ' Parameters
    ' ------------------------------------------------
    Public ParameterList() As String
    Public ParameterText As String
    Public ParameterGrid(,) As String
    ' ------------------------------------------------
    Public ParameterText2 As String
    Public ParameterText3 As String
    ' ------------------------------------------------
    Public ParameterText4 As String
    Public ParameterText5 As String
    Public ParameterText6 As String
    ' Dossiers samenstellen
    Public FileComposeCount As Int16
    Public FileComposeList() As String
    '------
    Public ComposeGrid1(,) As String
    Public ComposeGrid2(,) As String
    ' ------------------------------------------------
    '18-10-2016
    ' De lengte van de velden tabel1 alle records van de tabel
    Public TableFieldCount As Int16
    Public TableFieldLengths() As String
    ' ------------------------------------------------
    ' De lengte van de velden deel 2
    Public TableFieldCount2 As Int16
    Public TableFieldLengths2() As String
    ' ------------------------------------------------
    ' de naam van de indexvelden
    Public IndexFieldCount As Int16
    Public IndexFieldNames() As String
    '------
    Public DataGrid1(,) As String
    Public DataGrid2(,) As String
    Public DataGrid3(,) As String
    Public DataGrid4(,) As String
    Public DataGrid5(,) As String
    Public DataGrid6(,) As String
    Public DataGrid7(,) As String
    Public DataGrid8(,) As String
    Public DataGrid9(,) As String
    Public DataGrid10(,) As String
    Public DataGrid11(,) As String
    Public DataGrid12(,) As String
    Public DataGrid13(,) As String
    Public DataGrid14(,) As String
    Public DataGrid15(,) As String
    Public DataGrid16(,) As String
    Public DataGrid17(,) As String
    Public DataGrid18(,) As String
    Public DataGrid19(,) As String
    ''' <summary>
    ''' ResizeGridArrays resizes DataGrid1 to DataGrid20 without reading this count.
    ''' </summary>
    Public DataGridCount As Int16
    '------
    Public DataGrid20(,) As String
    ' ------------------------------------------------
    Public Keys() As String
    ''' <summary>
    ''' KeyValues1 to KeyValues8, like Keys, hold one entry per group and are resized together by
    ''' ResizeStringArrays.
    ''' </summary>
    Public KeyValues1() As String
    Public KeyValues2() As String
    Public KeyValues3() As String
    Public KeyValues4() As String
    Public KeyValues5() As String
    Public KeyValues6() As String
    Public KeyValues7() As String
    Public KeyValues8() As String
    Public ItemCount As Int16

    ' SMS
    Public ItemsCopy() As String
    Public MessageCount As Int16
    Public MessageNumbers() As String
    Public MessageTexts() As String
    Public MessageStatus As Short

    Public ProgramDir As String
    Public IsProcessing As Boolean
    Public ProcessStep As Int16
    Public SoftwareName As String
    Public LastResult As ZalroRel_Functions.result

    ''' <summary>
    ''' Sleep blocks the calling thread for the given milliseconds; on the UI thread no window
    ''' messages are handled until it returns.
    ''' </summary>
    Public Declare Sub Sleep Lib "kernel32" Alias "Sleep" (ByVal milliseconds As Integer)

    ''' <summary>
    ''' The ANSI entry point fills an OsVersionInfo whose Size field the caller must set to the
    ''' structure's size before the call.
    ''' </summary>
    Private Declare Function GetVersionEx Lib "kernel32" Alias "GetVersionExA" (ByRef versionData As OsVersionInfo) As Integer

    ''' <summary>
    ''' keybd_event injects one synthetic key event; SetKeyState calls it twice, once to press and
    ''' once to release.
    ''' </summary>
    Private Declare Sub KeybdEvent Lib "user32" Alias "keybd_event" (ByVal virtualKey As Byte, ByVal scanCode As Byte, ByVal flags As Integer, ByVal extraInfo As Integer)

    ''' <summary>
    ''' Both keyboard-state functions work on a 256-byte buffer that begins at the byte passed by
    ''' reference, which is why SetKeyState passes keyboardState(0) rather than the array.
    ''' </summary>
    Private Declare Function GetKeyboardState Lib "user32" Alias "GetKeyboardState" (ByRef keyState As Byte) As Integer

    Private Declare Function SetKeyboardState Lib "user32" Alias "SetKeyboardState" (ByRef keyState As Byte) As Integer


    ''' <summary>
    ''' Windows virtual-key codes for the three lock keys; SetKeyState receives these values as
    ''' plain integers.
    ''' </summary>
    Private Const VK_NUMLOCK As Short = 144

    Private Const VK_SCROLL As Short = 145

    Private Const VK_CAPITAL As Short = 20

    ''' <summary>
    ''' Flag bits for keybd_event: the press in SetKeyState passes 1 (extended key), and the release
    ''' passes 3, which is both bits together.
    ''' </summary>
    Private Const KEYEVENTF_EXTENDEDKEY As Short = 1

    Private Const KEYEVENTF_KEYUP As Short = 2

    ''' <summary>
    ''' Platform identifiers as reported in OsVersionInfo.PlatformId; SetKeyState compares against
    ''' the literal values 1 and 2, which equal these.
    ''' </summary>
    Private Const VER_PLATFORM_WIN32_NT As Short = 2

    Private Const VER_PLATFORM_WIN32_WINDOWS As Short = 1

    ''' <summary>
    ''' Field order and sizes follow the native version structure: five 32-bit integers then a fixed
    ''' 128-character buffer, so the native call can write straight into it.
    ''' </summary>
    Private Structure OsVersionInfo
        Public Size As Integer
        Public MajorVersion As Integer
        Public MinorVersion As Integer
        Public BuildNumber As Integer
        Public PlatformId As Integer
        ''' <summary>
        ''' ByValArray with SizeConst 128 puts the characters inline in the marshalled structure
        ''' instead of passing a pointer, matching the native fixed-size field.
        ''' </summary>
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=128), Microsoft.VisualBasic.VBFixedString(128)> Public CsdVersion() As Char
    End Structure

    Private highlightColor As System.Drawing.Color = System.Drawing.Color.Lime

    Private Const SystemButtonFaceColor As Integer = &H8000000F

    ''' <summary>
    ''' SetKeyState reads PlatformId from here; while the structure still holds its default values
    ''' PlatformId is 0, and SetKeyState then takes neither branch and changes nothing.
    ''' </summary>
    Private versionInfo As OsVersionInfo
    ''' <summary>
    ''' Upper bound 255 gives the 256 entries the keyboard-state functions read or write, one per
    ''' virtual-key code.
    ''' </summary>
    Private keyboardState(255) As Byte

    '*************************************************
    '*  Functie
    '*      - Aktivieren der Tastatur-Sondertasten
    '*      (Tasten-Led bei NT,2000 und ME nicht möglich!)
    '*      (sondern nur die Funktion der Taste.)
    '*************************************************

    Public ShiftKeyLocked As Boolean
    ''' <summary>
    ''' PumpMessages reads these three flags on every call; each one that is True makes it pass a
    ''' fixed key code to SetKeyState.
    ''' </summary>
    Public ScrollLockEnabled As Boolean
    Public NumLockEnabled As Boolean

    Public CapsLockKey As Int16

    Public AutoSendEnabled As Boolean

    Public CurrentValue As Object
    Public CurrentKeyName As String


    ''' <summary>
    ''' Checks three flags and, for each one that is True, calls SetKeyState with a fixed key code
    ''' and active set to True, then lets Windows Forms handle queued messages. On Error Resume Next
    ''' makes any failing key call skip to the next step rather than stop the routine.
    ''' </summary>
    Public Sub PumpMessages()
        '*************************************************
        '*  Functie: 	Schakelt de gevraagde toetsen in
        '*				(bij windows NT,2000 en ME kan de led niet ingeschakeld worden)
        '*************************************************

        On Error Resume Next

        If ScrollLockEnabled = True Then
            SetKeyState(144, True)
        End If

        If ShiftKeyLocked = True Then
            SetKeyState(20, True)
        End If

        If NumLockEnabled = True Then
            SetKeyState(145, True)
        End If

        ' DoEvents runs pending window messages, including any produced by the synthetic key
        ' events, before control returns to the caller.
        System.Windows.Forms.Application.DoEvents()
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Dispatches on versionInfo.PlatformId. For 1 it writes the wanted state into the local key
    ''' table and pushes the whole table to Windows. For 2 it sends a synthetic press and release of
    ''' the key, where the active argument is not consulted. For any other value nothing happens.
    ''' </summary>
    Public Sub SetKeyState(ByVal keyCode As Integer, ByVal active As Boolean)
        '*************************************************
        '*  Functie:	schakelt een functieknop aan of uit
        '*
        '*  In: 		keyCode:	toetscode
        '*			   .144=NumLock
        '*			   .20=CapsLock
        '*			   .145=ScrollLock
        '*          active   Actief=true
        '*************************************************

        If versionInfo.PlatformId = 1 Then

            ' IIf evaluates both branches and returns Object, so CByte is needed to store the
            ' chosen 1 or 0 in the byte table.
            keyboardState(keyCode) = CByte(IIf(active, 1, 0))

            ' The whole 256-byte table is applied, not only the entry for keyCode, so every other
            ' entry is set from this module's copy as well.
            SetKeyboardState(keyboardState(0))
        ElseIf versionInfo.PlatformId = 2 Then

            'Do not work under ME's: Buggy KBrd drivers
            ' Toetscombinatie indrukken
            KeybdEvent(CByte(keyCode), 69, 1, 0)
            ' Losgelaten toets
            KeybdEvent(CByte(keyCode), 69, 3, 0)

        End If
    End Sub

    ''' <summary>
    ''' Returns True only when one of two option files exists and the key read from it does not
    ''' equal a specific disabling value. If neither file exists the result is False and the INI
    ''' file is never read. The first location wins, so when both exist the second is not consulted.
    ''' </summary>
    Public Function CheckIniOption(ByRef keyName As String) As Boolean
        Dim enabled As Boolean = False
        ' IniFileAccess's path is shared state, so the current path is saved here and restored before
        ' returning.
        Dim previousFile As String = IniFileAccess.GetFilePath()
        Dim value, sectionName, defaultValue As String

        ' Both existence checks use one string id and the SetFilePath calls use another; the file
        ' tested and the file then read are built from separate table entries.
        If SystemHelper.FileExists(FolderPaths.PendingStatus & StringTable.StringTable.GetString(28634)) Then
            enabled = True
            IniFileAccess.SetFilePath(FolderPaths.PendingStatus & StringTable.StringTable.GetString(28682))
        End If


        ' Not enabled keeps the second location from overriding a file already found in the first.
        If Not enabled And SystemHelper.FileExists(FolderPaths.ConfigDir & StringTable.StringTable.GetString(28730)) Then
            enabled = True
            IniFileAccess.SetFilePath(FolderPaths.ConfigDir & StringTable.StringTable.GetString(28778))
        End If


        ' A key missing from the file gets defaultValue from ReadValueChecked, so the default
        ' decides the result whenever the key is absent.
        If enabled Then
            sectionName = StringTable.StringTable.GetString(28826)
            defaultValue = StringTable.StringTable.GetString(28838)
            value = IniFileAccess.ReadValueChecked(keyName, sectionName, defaultValue)
            ' Any value other than the one disabling string counts as enabled, including a blank
            ' or an unexpected value.
            If value = StringTable.StringTable.GetString(28844) Then
                enabled = False
            Else
                enabled = True
            End If
        End If


        ' Restored on every normal return. An exception above would leave IniFileAccess pointing at the
        ' option file.
        IniFileAccess.SetFilePath(previousFile)

        ' At this point IniFileAccess again points at the file that was current on entry, so
        ' callers using it for other settings are not disturbed.
        Return enabled
    End Function

    ''' <summary>
    ''' Runs the shutdown sequence in a fixed order. It optionally deletes one file, optionally
    ''' writes a one-line marker file, then waits a configured time and asks Windows Forms to exit.
    ''' DoEvents calls between the steps let pending UI messages run. File errors set errorFlag
    ''' through HandleError rather than stopping the sequence.
    ''' </summary>
    Public Sub ExitApplication()

        Dim fileNumber As Short
        Dim errorFlag As Short


        System.Windows.Forms.Application.DoEvents()
        ' With CleanupMode = 1 the delete is attempted; Resume Next ignores a missing or locked
        ' file so shutdown continues.
        If CleanupMode = 1 Then
            On Error Resume Next

            Kill(StringTable.StringTable.GetString(28850))

            On Error GoTo 0
        End If

        System.Windows.Forms.Application.DoEvents()

        ' The marker file is written only when TextValueFI holds one of two values; for any other
        ' value the block is skipped.
        If StaticTables.TextValueFI = StringTable.StringTable.GetString(28878) Or StaticTables.TextValueFI = StringTable.StringTable.GetString(28896) Then
            ' FreeFile returns the next unused file number, so this write cannot collide with file
            ' number 1, which FlushLineBuffer writes to.
            fileNumber = CShort(FreeFile())

            errorFlag = 0

            ' If FileOpen fails, HandleError sets errorFlag to 1 and resumes at the next line, so
            ' the print and close below are skipped rather than run on an unopened file.
            On Error GoTo HandleError
            FileOpen(fileNumber, DefaultOutputPath & StringTable.StringTable.GetString(28916), OpenMode.Output)

            On Error GoTo 0
            ' errorFlag is reset to 0 before the open, so a stale value from earlier cannot
            ' suppress the write.
            If errorFlag = 0 Then
                PrintLine(fileNumber, StringTable.StringTable.GetString(28942))
                FileClose(fileNumber)
            End If


        End If

        System.Windows.Forms.Application.DoEvents()

        ' Waits for the number of seconds in FloatTable(29) before exiting, giving pending work
        ' time to finish.
        DiagnosticLog.WaitSeconds(StaticTables.FloatTable(29))

        System.Windows.Forms.Application.DoEvents()
        ' Re-arming the handler here means an error while exiting sets errorFlag and continues
        ' instead of raising.
        On Error GoTo HandleError
        ' Einde van het programma
        System.Windows.Forms.Application.Exit()
        ' Application.Exit only asks message loops to close and returns, so this DoEvents still
        ' runs.
        System.Windows.Forms.Application.DoEvents()

        Exit Sub
HandleError:
        ' errorFlag is read only after the FileOpen attempt; for later errors the value is set but
        ' nothing reads it.
        errorFlag = 1
        Resume Next
    End Sub

    ''' <summary>
    ''' Has two paths, chosen by StaticTables.FlagB and ReportKind. In the filtered path, characters
    ''' are copied or mapped into filtered, then sent as keystrokes, with characters found in
    ''' TextSlotsA sent one by one through General.LKE. In the command path, the text goes through
    ''' fixed substitutions and is then either split at markers into a list of commands or matched
    ''' as a whole to fixed commands, each sent with General.LKE. The routine can change
    ''' StaticTables.TextValueM and the toggles ReportBuilder.IsTableLoaded and UseAlternateRules,
    ''' so repeated calls depend on earlier ones.
    ''' </summary>
    Public Sub ProcessInputText(ByRef inputText As String, ByRef sendWait As Boolean)
        ' 1=in aanhalingsteken
        Dim quoteState As Short = 0
        Dim currentChar, character As String
        ' Starts empty and is filled only when FlagB is False; when FlagB is True but ReportKind
        ' does not select the command path, the Else branch below works with this empty string.
        Dim filtered As String = ""

        On Error Resume Next
        Dim position, segmentStart, slotIndex, partCount, index As Short
        ' lijst met tekstdelen
        Dim parts() As String
        ' The caller's string is copied, so the replacements and cutting below never change
        ' inputText even though it is passed ByRef.
        Dim text As String = inputText
        On Error GoTo 0
        Dim part As String

        ' The quote state lives only for this call, so a quoted section left open at the end of
        ' the text does not carry into the next call.
        If Not StaticTables.FlagB Then

            ' Visits each character once, left to right, with 1-based Mid positions; an empty text
            ' skips the loop and leaves filtered empty.
            For position = 1 To CShort(Len(text))
                currentChar = Mid(text, position, 1)

                ' The opening marker is kept only when not already quoted; a second opening marker
                ' inside a quoted run is dropped, not copied.
                If currentChar = StringTable.StringTable.GetString(28956) Then
                    If quoteState = 0 Then
                        quoteState = 1
                        filtered = filtered & currentChar
                    End If
                ElseIf currentChar = StringTable.StringTable.GetString(28962) Then
                    ' A closing marker is kept only while quoted; one outside a quoted run falls
                    ' into no branch and is dropped.
                    If quoteState = 1 Then
                        quoteState = 0
                        filtered = filtered & currentChar
                    End If
                ElseIf quoteState = 1 Then
                    ' Inside a quoted run every character is copied unchanged, so none of the
                    ' mappings below apply to it.
                    filtered = filtered & currentChar
                ElseIf currentChar <> StringTable.StringTable.GetString(28968) Then
                    ' Outside quotes one character is dropped entirely, and the rest are either
                    ' mapped to a replacement string, wrapped between two strings, or copied as
                    ' they are.
                    If currentChar = StringTable.StringTable.GetString(28974) Then
                        filtered = filtered & StringTable.StringTable.GetString(28980)
                    ElseIf currentChar = StringTable.StringTable.GetString(28986) Then
                        ' The same input character can produce different output depending on
                        ' ReportKind; for a ReportKind not listed it produces nothing.
                        If StaticTables.ReportKind = StringTable.StringTable.GetString(28992) Or StaticTables.ReportKind = StringTable.StringTable.GetString(28998) Then
                            filtered = filtered & StringTable.StringTable.GetString(29004)
                        End If
                        If StaticTables.ReportKind = StringTable.StringTable.GetString(29012) Or StaticTables.ReportKind = StringTable.StringTable.GetString(29018) Then
                            filtered = filtered & StringTable.StringTable.GetString(29024)
                        End If
                    ElseIf currentChar = StringTable.StringTable.GetString(29030) Then
                        If StaticTables.ReportKind = StringTable.StringTable.GetString(29036) Or StaticTables.ReportKind = StringTable.StringTable.GetString(29042) Then
                            filtered = filtered & StringTable.StringTable.GetString(29048)
                        End If

                        ' For two report kinds this character adds nothing to filtered and instead
                        ' flips StaticTables.TextValueM between two values, so each occurrence
                        ' reverses the previous one.
                        If StaticTables.ReportKind = StringTable.StringTable.GetString(29058) Or StaticTables.ReportKind = StringTable.StringTable.GetString(29064) Then
                            If StaticTables.TextValueM = StringTable.StringTable.GetString(29070) Then
                                StaticTables.TextValueM = StringTable.StringTable.GetString(29086)
                            Else
                                StaticTables.TextValueM = StringTable.StringTable.GetString(29100)
                            End If
                        End If
                    ElseIf currentChar = StringTable.StringTable.GetString(29116) Then
                        filtered = filtered & StringTable.StringTable.GetString(29122)
                    ElseIf currentChar = StringTable.StringTable.GetString(29132) Then
                        filtered = filtered & StringTable.StringTable.GetString(29138)
                    ElseIf currentChar = StringTable.StringTable.GetString(29148) Or currentChar = StringTable.StringTable.GetString(29154) Then
                        ' Two different input characters share this rule: the character is kept
                        ' but placed between a fixed prefix and suffix.
                        filtered = filtered & StringTable.StringTable.GetString(29160) & currentChar & StringTable.StringTable.GetString(29166)
                    ElseIf currentChar = StringTable.StringTable.GetString(29172) Then
                        filtered = filtered & StringTable.StringTable.GetString(29178)
                    Else
                        filtered = filtered & currentChar
                    End If
                End If
            Next position

        End If

        ' The command path needs both a matching ReportKind and FlagB; every other combination
        ' falls to the Else branch at the end.
        If (StaticTables.ReportKind = StringTable.StringTable.GetString(29184) Or StaticTables.ReportKind = StringTable.StringTable.GetString(29190)) And StaticTables.FlagB Then

            ' Each substitution runs only if its search text is present, and they run in this
            ' order, so a later one sees the result of the earlier ones.
            If InStr(text, StringTable.StringTable.GetString(29196)) > 0 Then text = Replace(text, StringTable.StringTable.GetString(29212), StringTable.StringTable.GetString(29228))
            If InStr(text, StringTable.StringTable.GetString(29234)) > 0 Then text = Replace(text, StringTable.StringTable.GetString(29248), StringTable.StringTable.GetString(29262))
            If InStr(text, StringTable.StringTable.GetString(29268)) > 0 Then text = Replace(text, StringTable.StringTable.GetString(29276), StringTable.StringTable.GetString(29284))
            If InStr(text, StringTable.StringTable.GetString(29290)) > 0 Then text = Replace(text, StringTable.StringTable.GetString(29298), StringTable.StringTable.GetString(29306))
            If InStr(text, StringTable.StringTable.GetString(29312)) > 0 Then text = Replace(text, StringTable.StringTable.GetString(29322), StringTable.StringTable.GetString(29332))
            If InStr(text, StringTable.StringTable.GetString(29338)) > 0 Then text = Replace(text, StringTable.StringTable.GetString(29348), StringTable.StringTable.GetString(29358))

            ' These two substitutions are exclusive: when the first search text is present the
            ' second one is not applied, even if its text also occurs.
            If InStr(text, StringTable.StringTable.GetString(29364)) > 0 Then
                text = Replace(text, StringTable.StringTable.GetString(29374), StringTable.StringTable.GetString(29384))
            Else
                If InStr(text, StringTable.StringTable.GetString(29390)) > 0 Then text = Replace(text, StringTable.StringTable.GetString(29396), StringTable.StringTable.GetString(29402))
            End If

            If InStr(text, StringTable.StringTable.GetString(29410)) > 0 Then text = Replace(text, StringTable.StringTable.GetString(29416), StringTable.StringTable.GetString(29422))
            If InStr(text, StringTable.StringTable.GetString(29428)) > 0 Then text = Replace(text, StringTable.StringTable.GetString(29434), StringTable.StringTable.GetString(29440))


            ' Whole-text matches compare the upper-cased text, so they ignore case; the exact
            ' matches further down do not.
            If UCase(text) = StringTable.StringTable.GetString(29446) Then
                part = StringTable.StringTable.GetString(29464)
                Call General.LKE(part)
            ElseIf UCase(text) = StringTable.StringTable.GetString(29492) Then
                part = StringTable.StringTable.GetString(29508)
                Call General.LKE(part)
            ElseIf InStr(text, StringTable.StringTable.GetString(29532)) > 0 Or InStr(text, StringTable.StringTable.GetString(29548)) > 0 Or InStr(text, StringTable.StringTable.GetString(29566)) > 0 Or InStr(text, StringTable.StringTable.GetString(29582)) > 0 Or InStr(text, StringTable.StringTable.GetString(29600)) > 0 Or InStr(text, StringTable.StringTable.GetString(29618)) > 0 Or InStr(text, StringTable.StringTable.GetString(29638)) > 0 Or InStr(text, StringTable.StringTable.GetString(29658)) > 0 Or InStr(text, StringTable.StringTable.GetString(29678)) > 0 Or InStr(text, StringTable.StringTable.GetString(29686)) > 0 Or InStr(text, StringTable.StringTable.GetString(29694)) > 0 Or InStr(UCase(text), StringTable.StringTable.GetString(29702)) > 0 Or InStr(UCase(text), StringTable.StringTable.GetString(29732)) > 0 Then

                ' Applied once before splitting, so the marker checks below see the replaced text.
                text = Replace(text, StringTable.StringTable.GetString(29762), StringTable.StringTable.GetString(29768))

                ' parts(0) is never filled; commands are collected from index 1 and sent from 1 to
                ' partCount.
                partCount = 0
                ReDim parts(partCount)

' After each match the text is shortened and the scan restarts from index 1; re-entering the For
' loop re-evaluates Len(text), so the limit always matches the current text.
RestartScan:

                For index = 1 To CShort(Len(text))

                    ' Each marker check compares a slice at index as long as the marker, in lower
                    ' case, so markers match regardless of case.
                    If LCase(Mid(text, index, Len(StringTable.StringTable.GetString(29774)))) = LCase(StringTable.StringTable.GetString(29790)) Then
                        ' With index > 1 there is text before the marker, which becomes its own
                        ' wrapped part before the marker's command; at index 1 no text part is
                        ' added.
                        If index > 1 Then
                            partCount = CShort(partCount + 1)
                            ReDim Preserve parts(partCount)
                            parts(partCount) = StringTable.StringTable.GetString(29806) & Left(text, index - 1) & StringTable.StringTable.GetString(29828)
                        End If
                        partCount = CShort(partCount + 1)
                        ReDim Preserve parts(partCount)
                        parts(partCount) = StringTable.StringTable.GetString(29836)
                        text = Mid(text, index + Len(StringTable.StringTable.GetString(29860)))
                        GoTo RestartScan
                    End If

                    ' These two match the tail of the text: it is cut off, and the text before it
                    ' is scanned again, so it is sent after this part.
                    If Mid(text, index + Len(StringTable.StringTable.GetString(29876))) = StringTable.StringTable.GetString(29894) Then
                        partCount = CShort(partCount + 1)
                        ReDim Preserve parts(partCount)
                        parts(partCount) = StringTable.StringTable.GetString(29912)
                        text = Left(text, index + Len(StringTable.StringTable.GetString(29876)) - 1)
                        GoTo RestartScan
                    End If

                    If Mid(text, index + Len(StringTable.StringTable.GetString(29940))) = StringTable.StringTable.GetString(29956) Then
                        partCount = CShort(partCount + 1)
                        ReDim Preserve parts(partCount)
                        parts(partCount) = StringTable.StringTable.GetString(29972)
                        text = Left(text, index + Len(StringTable.StringTable.GetString(29940)) - 1)
                        GoTo RestartScan
                    End If

                    ' Same pattern as the first marker: optional wrapped text before it, one fixed
                    ' command, then the text after the marker is scanned again.
                    If LCase(Mid(text, index, Len(StringTable.StringTable.GetString(29996)))) = LCase(StringTable.StringTable.GetString(30026)) Then
                        If index > 1 Then
                            partCount = CShort(partCount + 1)
                            ReDim Preserve parts(partCount)
                            parts(partCount) = StringTable.StringTable.GetString(30056) & Left(text, index - 1) & StringTable.StringTable.GetString(30078)
                        End If
                        partCount = CShort(partCount + 1)
                        ReDim Preserve parts(partCount)
                        parts(partCount) = StringTable.StringTable.GetString(30086)
                        text = Mid(text, index + Len(StringTable.StringTable.GetString(30152)))
                        GoTo RestartScan
                    End If

                    If LCase(Mid(text, index, Len(StringTable.StringTable.GetString(30182)))) = LCase(StringTable.StringTable.GetString(30212)) Then
                        If index > 1 Then
                            partCount = CShort(partCount + 1)
                            ReDim Preserve parts(partCount)
                            parts(partCount) = StringTable.StringTable.GetString(30242) & Left(text, index - 1) & StringTable.StringTable.GetString(30264)
                        End If
                        partCount = CShort(partCount + 1)
                        ReDim Preserve parts(partCount)
                        parts(partCount) = StringTable.StringTable.GetString(30272)
                        text = Mid(text, index + Len(StringTable.StringTable.GetString(30338)))
                        GoTo RestartScan
                    End If

                    ' Adds five parts at once. parts(partCount - 4) always receives the wrapped
                    ' preceding text, even when index is 1, where it wraps an empty string, and
                    ' the four fixed commands follow in order.
                    If LCase(Mid(text, index, Len(StringTable.StringTable.GetString(30368)))) = LCase(StringTable.StringTable.GetString(30388)) Then
                        partCount = CShort(partCount + 5)
                        ReDim Preserve parts(partCount)
                        ' Example: with partCount 2 before the match, partCount becomes 7, the
                        ' wrapped text goes to parts(3) and the commands fill parts(4) to
                        ' parts(7).
                        parts(partCount - 4) = StringTable.StringTable.GetString(30408) & Left(text, index - 1) & StringTable.StringTable.GetString(30430)
                        parts(partCount - 3) = StringTable.StringTable.GetString(30438)
                        parts(partCount - 2) = StringTable.StringTable.GetString(30466)
                        parts(partCount - 1) = StringTable.StringTable.GetString(30528)
                        parts(partCount) = StringTable.StringTable.GetString(30556)
                        text = Mid(text, index + Len(StringTable.StringTable.GetString(30618)))
                        GoTo RestartScan
                    End If

                    If LCase(Mid(text, index, Len(StringTable.StringTable.GetString(30638)))) = LCase(StringTable.StringTable.GetString(30658)) Then
                        partCount = CShort(partCount + 5)
                        ReDim Preserve parts(partCount)
                        parts(partCount - 4) = StringTable.StringTable.GetString(30678) & Left(text, index - 1) & StringTable.StringTable.GetString(30700)
                        parts(partCount - 3) = StringTable.StringTable.GetString(30708)
                        parts(partCount - 2) = StringTable.StringTable.GetString(30736)
                        parts(partCount - 1) = StringTable.StringTable.GetString(30798)
                        parts(partCount) = StringTable.StringTable.GetString(30826)
                        text = Mid(text, index + Len(StringTable.StringTable.GetString(30888)))
                        GoTo RestartScan
                    End If

                    ' hoofding
                    If LCase(Mid(text, index, Len(StringTable.StringTable.GetString(30908)))) = LCase(StringTable.StringTable.GetString(30926)) Then
                        ' The four-part variant of the same pattern: wrapped preceding text,
                        ' always added, then three fixed commands.
                        partCount = CShort(partCount + 4)
                        ReDim Preserve parts(partCount)
                        parts(partCount - 3) = StringTable.StringTable.GetString(30944) & Left(text, index - 1) & StringTable.StringTable.GetString(30966)
                        parts(partCount - 2) = StringTable.StringTable.GetString(30974)
                        parts(partCount - 1) = StringTable.StringTable.GetString(31036)
                        parts(partCount) = StringTable.StringTable.GetString(31064)
                        text = Mid(text, index + Len(StringTable.StringTable.GetString(31126)))
                        GoTo RestartScan
                    End If

                    If LCase(Mid(text, index, Len(StringTable.StringTable.GetString(31144)))) = LCase(StringTable.StringTable.GetString(31162)) Then
                        partCount = CShort(partCount + 4)
                        ReDim Preserve parts(partCount)
                        parts(partCount - 3) = StringTable.StringTable.GetString(31180) & Left(text, index - 1) & StringTable.StringTable.GetString(31202)
                        parts(partCount - 2) = StringTable.StringTable.GetString(31210)
                        parts(partCount - 1) = StringTable.StringTable.GetString(31272)
                        parts(partCount) = StringTable.StringTable.GetString(31300)
                        text = Mid(text, index + Len(StringTable.StringTable.GetString(31362)))
                        GoTo RestartScan
                    End If

                    If LCase(Mid(text, index, Len(StringTable.StringTable.GetString(31380)))) = LCase(StringTable.StringTable.GetString(31400)) Then
                        partCount = CShort(partCount + 5)
                        ReDim Preserve parts(partCount)
                        parts(partCount - 4) = StringTable.StringTable.GetString(31420) & Left(text, index - 1) & StringTable.StringTable.GetString(31442)
                        parts(partCount - 3) = StringTable.StringTable.GetString(31450)
                        parts(partCount - 2) = StringTable.StringTable.GetString(31478)
                        parts(partCount - 1) = StringTable.StringTable.GetString(31540)
                        parts(partCount) = StringTable.StringTable.GetString(31568)
                        text = Mid(text, index + Len(StringTable.StringTable.GetString(31630)))
                        GoTo RestartScan
                    End If

                    ' Text before the marker is handled as in the other single-command markers;
                    ' the command itself depends on the toggle below.
                    If LCase(Mid(text, index, Len(StringTable.StringTable.GetString(31650)))) = LCase(StringTable.StringTable.GetString(31658)) Then
                        If index > 1 Then
                            partCount = CShort(partCount + 1)
                            ReDim Preserve parts(partCount)
                            parts(partCount) = StringTable.StringTable.GetString(31666) & Left(text, index - 1) & StringTable.StringTable.GetString(31688)
                        End If
                        partCount = CShort(partCount + 1)
                        ReDim Preserve parts(partCount)
                        ' The command is chosen by the current value of
                        ' ReportBuilder.IsTableLoaded and the flag is then flipped, so successive
                        ' occurrences, within one text or across calls, alternate between the two
                        ' commands.
                        If ReportBuilder.IsTableLoaded Then
                            parts(partCount) = StringTable.StringTable.GetString(31696)
                            ReportBuilder.IsTableLoaded = False
                        Else
                            parts(partCount) = StringTable.StringTable.GetString(31716)
                            ReportBuilder.IsTableLoaded = True
                        End If
                        text = Mid(text, index + Len(StringTable.StringTable.GetString(31736)))
                        GoTo RestartScan
                    End If

                    If LCase(Mid(text, index, Len(StringTable.StringTable.GetString(31744)))) = LCase(StringTable.StringTable.GetString(31752)) Then
                        If index > 1 Then
                            partCount = CShort(partCount + 1)
                            ReDim Preserve parts(partCount)
                            parts(partCount) = StringTable.StringTable.GetString(31760) & Left(text, index - 1) & StringTable.StringTable.GetString(31782)
                        End If
                        partCount = CShort(partCount + 1)
                        ReDim Preserve parts(partCount)
                        ' Same alternating pattern using ReportBuilder.UseAlternateRules: the
                        ' first occurrence sends one command and sets the flag, the next sends the
                        ' other and clears it.
                        If ReportBuilder.UseAlternateRules Then
                            parts(partCount) = StringTable.StringTable.GetString(31790)
                            ReportBuilder.UseAlternateRules = False
                        Else
                            parts(partCount) = StringTable.StringTable.GetString(31814)
                            ReportBuilder.UseAlternateRules = True
                        End If
                        text = Mid(text, index + Len(StringTable.StringTable.GetString(31838)))
                        GoTo RestartScan
                    End If

                    ' A plain single-command marker with no state change.
                    If LCase(Mid(text, index, Len(StringTable.StringTable.GetString(31846)))) = LCase(StringTable.StringTable.GetString(31854)) Then
                        If index > 1 Then
                            partCount = CShort(partCount + 1)
                            ReDim Preserve parts(partCount)
                            parts(partCount) = StringTable.StringTable.GetString(31862) & Left(text, index - 1) & StringTable.StringTable.GetString(31884)
                        End If
                        partCount = CShort(partCount + 1)
                        ReDim Preserve parts(partCount)
                        parts(partCount) = StringTable.StringTable.GetString(31892)
                        text = Mid(text, index + Len(StringTable.StringTable.GetString(31918)))
                        GoTo RestartScan
                    End If
                Next index

                ' Whatever is left after the last marker is wrapped and added as the final part;
                ' an empty remainder adds nothing.
                If Len(text) > 0 Then
                    partCount = CShort(partCount + 1)
                    ReDim Preserve parts(partCount)
                    parts(partCount) = StringTable.StringTable.GetString(31926) & text & StringTable.StringTable.GetString(31948)
                End If

                ' Parts are sent strictly in the order collected; when nothing was collected no
                ' command is sent for this text.
                If partCount > 0 Then
                    For index = 1 To partCount
                        Call General.LKE(parts(index))
                    Next index
                End If
            ElseIf text = StringTable.StringTable.GetString(31956) Then
                ' Exact, case-sensitive whole-text matches; these are reached only if none of the
                ' splitting markers was found first.
                part = StringTable.StringTable.GetString(31964)
                Call General.LKE(part)
            ElseIf text = StringTable.StringTable.GetString(32002) Then
                part = StringTable.StringTable.GetString(32008)
                Call General.LKE(part)
            ElseIf text = StringTable.StringTable.GetString(32036) Then
                ' nieuwe lijn
                part = StringTable.StringTable.GetString(32044)
                ' The line break is sent as two separate commands, in this order.
                Call General.LKE(part)
                part = StringTable.StringTable.GetString(32072)
                Call General.LKE(part)
            ElseIf text = StringTable.StringTable.GetString(32100) Then
                part = StringTable.StringTable.GetString(32110)
                Call General.LKE(part)
                part = StringTable.StringTable.GetString(32138)
                Call General.LKE(part)
                part = StringTable.StringTable.GetString(32166)
                Call General.LKE(part)
            ElseIf text = StringTable.StringTable.GetString(32194) Then
                ' nieuwe pagina
                part = StringTable.StringTable.GetString(32206)
                Call General.LKE(part)
                part = StringTable.StringTable.GetString(32234)
                Call General.LKE(part)
                part = StringTable.StringTable.GetString(32262)
                Call General.LKE(part)
                part = StringTable.StringTable.GetString(32290)
                Call General.LKE(part)
            ElseIf text = StringTable.StringTable.GetString(32318) Then
                part = StringTable.StringTable.GetString(32332)
                Call General.LKE(part)
                part = StringTable.StringTable.GetString(32360)
                Call General.LKE(part)
                part = StringTable.StringTable.GetString(32388)
                Call General.LKE(part)
                part = StringTable.StringTable.GetString(32416)
                Call General.LKE(part)
                part = StringTable.StringTable.GetString(32444)
                Call General.LKE(part)
            ElseIf InStr(text, StringTable.StringTable.GetString(32472)) > 0 Then
                ' The text is changed by one replacement and then sent as a single wrapped
                ' command.
                text = Replace(text, StringTable.StringTable.GetString(32478), StringTable.StringTable.GetString(32484))
                part = StringTable.StringTable.GetString(32490) & text & StringTable.StringTable.GetString(32512)
                Call General.LKE(part)
            ElseIf text = StringTable.StringTable.GetString(32520) Then
                part = StringTable.StringTable.GetString(32528)
                Call General.LKE(part)
            ElseIf UCase(text) = StringTable.StringTable.GetString(32552) Then
                part = StringTable.StringTable.GetString(32570)
                Call General.LKE(part)
            ElseIf UCase(text) = StringTable.StringTable.GetString(32598) Then
                part = StringTable.StringTable.GetString(32614)
                Call General.LKE(part)
            ElseIf UCase(text) = StringTable.StringTable.GetString(32638) Then
                part = StringTable.StringTable.GetString(32654)
                Call General.LKE(part)
            Else
                ' overige tekst
                part = StringTable.StringTable.GetString(32678) & text & StringTable.StringTable.GetString(32700)
                ' Any text that matched nothing above is wrapped as one command, so every
                ' non-empty input on this path sends at least one command.
                Call General.LKE(part)
            End If
        Else
            ' Only these two report kinds split filtered at special characters; every other kind
            ' sends filtered in one SendKeystrokes call.
            If StaticTables.ReportKind = StringTable.StringTable.GetString(32708) Or StaticTables.ReportKind = StringTable.StringTable.GetString(32714) Then

                ' An empty filtered string sends nothing and skips the waits.
                If filtered <> "" Then
                    ' segmentStart marks the first character not yet sent, so the text between
                    ' special characters is sent in runs rather than one key at a time.
                    segmentStart = 1
                    For position = 1 To CShort(Len(filtered))
                        character = Mid(filtered, position, 1)
                        ' Up to 24 entries of TextSlotsA, indexes 1 to 24, are compared against
                        ' each character; the first match ends the search.
                        slotIndex = 1

                        Do
                            ' Example: filtered has 5 characters and the 3rd is in TextSlotsA.
                            ' Positions 1 and 2 are sent as keystrokes, character 3 goes through
                            ' General.LKE, segmentStart becomes 4, and after the loop positions 4
                            ' and 5 are sent.
                            If character = StaticTables.TextSlotsA(slotIndex) Then

                                ' The ObjectSlotBT and ObjectSlotBS values are converted with
                                ' CSng, so they must hold numbers of seconds.
                                DiagnosticLog.WaitSeconds(CSng(StaticTables.ObjectSlotBT))

                                ' When two special characters are adjacent there is no run between
                                ' them, so no empty keystroke string is sent.
                                If position > segmentStart Then
                                    SendKeystrokes(Mid(filtered, segmentStart, position - segmentStart), sendWait)
                                End If
                                DiagnosticLog.WaitSeconds(CSng(StaticTables.ObjectSlotBS))

                                ' The special character is not typed; it is wrapped in a fixed
                                ' prefix and suffix and sent as a command.
                                part = StringTable.StringTable.GetString(32720) & character & StringTable.StringTable.GetString(32742)

                                Call General.LKE(part)
                                DiagnosticLog.WaitSeconds(CSng(StaticTables.ObjectSlotBS))

                                ' Moving segmentStart past the special character keeps it out of
                                ' the next keystroke run.
                                segmentStart = CShort(position + 1)

                                Exit Do
                            End If

                            slotIndex = CShort(slotIndex + 1)
                        Loop While slotIndex <= 24
                    Next position

                    ' Sends the run after the last special character; when the text ended on one,
                    ' segmentStart is past the end and nothing is sent.
                    If segmentStart <= Len(filtered) Then
                        SendKeystrokes(Mid(filtered, segmentStart), sendWait)
                    End If

                    ' A final pause of ObjectSlotBU seconds after all output for the text.
                    DiagnosticLog.WaitSeconds(CSng(StaticTables.ObjectSlotBU))
                End If
            Else
                ' filtered goes to SendKeys as is; SendKeys gives characters such as braces, plus,
                ' caret, percent and tilde special meanings, so the mapping above decides what is
                ' actually typed.
                SendKeystrokes(filtered, sendWait)
            End If
        End If
        ' DoEvents lets the target process the keys and commands before the caller continues.
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Replaces every occurrence of one character with another in a copy of the input, then reads
    ''' the leading number with Val. Val stops at the first character it cannot use and returns 0
    ''' when the text does not start with a number. Example: if the cleaned text is "12.5 m", the
    ''' result is 12.5.
    ''' </summary>
    Public Function ParseLeadingNumber(ByRef inputText As String) As Double
        '*******************************************************
        '* In:		inputText:	 waarde in string
        '*
        '* Out:		Double: waarde in double
        '*******************************************************
        ' Wegpoetsen van ongewenste tekens
        Dim position As Short
        ' Working on a copy keeps the caller's string unchanged even though it is passed ByRef.
        Dim text As String = inputText
ReplaceNext:
        ' InStr restarts from position 1 each time, so the loop ends only when no occurrence is
        ' left.
        position = CShort(InStr(1, text, StringTable.StringTable.GetString(32750)))
        ' The Mid statement overwrites exactly one character in place, with the first character of
        ' the replacement, so the string length does not change.
        If position > 0 Then Mid(text, position, 1) = StringTable.StringTable.GetString(32756) Else GoTo Done
        GoTo ReplaceNext
Done:

        ' Val only takes a period as the decimal separator and ignores the current culture, so the
        ' result does not depend on regional settings.
        Return CDbl(Val(text))

    End Function

    ''' <summary>
    ''' Reads a fixed text file and returns its first three trimmed lines separately, with every
    ''' later line joined into remainder. All outputs are cleared first, so on failure or on a short
    ''' file the missing parts come back empty. errorFlag is 1 only when the file could not be
    ''' opened.
    ''' </summary>
    Public Sub ReadFourLineHeader(ByRef firstLine As String, ByRef secondLine As String, ByRef thirdLine As String, ByRef remainder As String, ByRef errorFlag As Int16)
        errorFlag = 0

        firstLine = ""
        secondLine = ""
        thirdLine = ""
        remainder = ""
        Dim lineNumber As Int16 = 0
        Dim lineText As String
        ' FreeFile picks an unused file number, so reading this file does not disturb file number
        ' 1, which FlushLineBuffer writes to.
        Dim fileNumber As Int16 = CShort(FreeFile())

        On Error GoTo FileError
        Dim headerFile As String = StringTable.StringTable.GetString(32762)
        ' Opened read-only and shared, so other processes can keep the file open while it is read.
        FileOpen(fileNumber, FolderPaths.ResolveFilePath(headerFile), OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
        ' Only the open is protected; errors while reading lines are raised to the caller.
        On Error GoTo 0

        ' bestandstoegangsprobleem
        If errorFlag = 0 Then
            ' Example: lines A, B, C, D and E give firstLine A, secondLine B, thirdLine C, and
            ' remainder D plus the separator plus E.
            Do While Not EOF(fileNumber)
                lineText = LineInput(fileNumber)
                ' Each line is trimmed before it is stored, so leading and trailing spaces never
                ' reach the outputs.
                lineText = Trim(lineText)

                lineNumber = CShort(lineNumber + 1)
                Select Case lineNumber
                    Case 1
                        firstLine = lineText
                    Case 2
                        secondLine = lineText
                    Case 3
                        thirdLine = lineText
                    Case Else
                        ' The separator is added only when remainder already has non-blank
                        ' content, so blank lines at the start of the remainder add no leading
                        ' separator and join without one.
                        If Trim(remainder) <> "" Then remainder = remainder & StringTable.StringTable.GetString(32790)
                        remainder = remainder & lineText
                End Select
            Loop

            ' The file is closed only after a successful open; when the open failed nothing was
            ' opened and nothing is closed.
            FileClose(fileNumber)
        End If
        Exit Sub


FileError:
        ' Resume Next continues at the line after FileOpen, so errorFlag is already 1 when the
        ' check above skips reading.
        errorFlag = 1
        Resume Next
    End Sub

    ''' <summary>
    ''' Collects text in LineBuffer and writes at most one finished piece to file number 1 per call,
    ''' split at the first of two marker strings. Text before the marker becomes a line and the rest
    ''' stays buffered. File number 1 must be open before this is called, unless FlagA redirects the
    ''' text.
    ''' </summary>
    Public Sub FlushLineBuffer(ByRef text As String)

        Dim startQuote, endQuote As Int16
        Dim output() As Object
        ' With FlagA set, text is appended to StaticTables.TextValueI and nothing touches
        ' LineBuffer or the file.
        If StaticTables.FlagA Then
            'text samenstellen
            StaticTables.TextValueI = StaticTables.TextValueI & text
            Exit Sub
        End If

        ' in de buffer plaatsen
        LineBuffer = LineBuffer & text

        ' An empty text is still appended but flushes nothing, so buffered markers wait for the
        ' next call with text.
        If text <> "" Then

            'aanvangsaanhalingsteken
            startQuote = CShort(InStr(1, LineBuffer, StringTable.StringTable.GetString(32798)))

            'eindaanhalingsteken
            endQuote = CShort(InStr(1, LineBuffer, StringTable.StringTable.GetString(32806)))

            ' Both positions are taken before LineBuffer changes. The two conditions exclude each
            ' other, so only the marker that comes first is handled; when neither is found, or
            ' both are at the same position, nothing is written.
            If startQuote > 0 And (endQuote <= 0 Or endQuote > startQuote) Then

                If startQuote = 1 Then
                    ReDim output(0)
                    output(0) = ""
                    ' PrintLine writes the one array element as a full line, so a marker at
                    ' position 1 writes an empty line.
                    PrintLine(1, output)
                Else
                    ReDim output(0)
                    output(0) = Left(LineBuffer, startQuote - 1)
                    PrintLine(1, output)
                End If


                ' After the start marker the buffer resumes two characters past its position; when
                ' that position is the second-to-last character nothing remains, so the buffer is
                ' cleared.
                If startQuote = Len(LineBuffer) - 1 Then
                    LineBuffer = ""
                Else
                    LineBuffer = Mid(LineBuffer, startQuote + 2)
                End If
            End If

            ' Example: a 10-character buffer with the end marker at position 4 prints the first 3
            ' characters and keeps characters 5 to 10.
            If endQuote > 0 And (startQuote <= 0 Or startQuote > endQuote) Then
                If endQuote = 1 Then
                    ReDim output(0)
                    output(0) = ""
                    PrintLine(1, output)
                Else
                    ReDim output(0)
                    output(0) = Left(LineBuffer, endQuote - 1)
                    PrintLine(1, output)
                End If

                ' The end marker resumes one character past its position; a marker in the last
                ' place empties the buffer.
                If endQuote = Len(LineBuffer) Then
                    LineBuffer = ""
                Else
                    LineBuffer = Mid(LineBuffer, endQuote + 1)
                End If
            End If

        End If

    End Sub
    ''' <summary>
    ''' Returns the trimmed value fitted to width characters. Shorter text is padded with spaces on
    ''' the right, on the left, or split around it, according to alignment. Text that is too long is
    ''' cut to width minus one characters plus a marker string.
    ''' </summary>
    Public Function PadToWidth(ByRef value As Object, ByRef width As Object, ByRef alignment As String) As String
        '******************************************************************
        '*  Functie:		vult aan met spaties
        '*				van voor, van achter of beide kanten
        '*
        '*  In:			value:	 text
        '*               width:  lengte
        '*			    alignment:  positie
        '*  Out:		string
        '******************************************************************

        Dim textLength, padding As Int16
        Dim half As Double

        Dim targetWidth As Int16
        Dim trimmedText, upperAlignment As String

        Dim messageNumber As Int32
        Dim messageArg1, messageArg2, messageArg3 As String

        ' Leading and trailing spaces are removed before measuring, so they never count toward the
        ' width.
        trimmedText = Trim(CStr(value))
        ' CShort raises an error when width is not numeric or is outside the Int16 range.
        targetWidth = CShort(width)
        ' A negative width counts as 0, so every value overflows and the result is only the
        ' marker.
        If targetWidth < 0 Then targetWidth = 0

        upperAlignment = UCase(alignment)

        textLength = CShort(Len(trimmedText))
        ' Example: "abc" with width 8 gives padding 5; for "abcdef" with width 4 padding is -2,
        ' which takes the truncation path.
        padding = CShort(targetWidth - textLength)
        ' For "abcdef" with width 4 the result is "abc" followed by the marker string; Math.Max
        ' stops width 0 from asking Left for a negative length.
        If padding < 0 Then
            ' L'espace total est plus petit que la longueur

            PadToWidth = Left(trimmedText, Math.Max(targetWidth - 1, 0)) & StringTable.StringTable.GetString(32812)

            ' The warning is raised once per session because OverflowWarningShown stays True
            ' afterwards, and later truncations stay silent.
            If OverflowWarningShown = False Then

                OverflowWarningShown = True

                ' For two values of TextValueFI the flag is still set, but message 185 is not
                ' shown.
                If StaticTables.TextValueFI <> StringTable.StringTable.GetString(32818) And StaticTables.TextValueFI <> StringTable.StringTable.GetString(32836) Then

                    messageNumber = 185
                    messageArg1 = ""
                    messageArg2 = ""
                    messageArg3 = ""

                    MessageBuilder.ShowMessage(messageNumber, messageArg1, messageArg2, messageArg3)
                End If

            End If
        Else
            ' An exact fit is returned unchanged and alignment is not read.
            If padding = 0 Then
                PadToWidth = trimmedText
            Else

                ' alignment was upper-cased, so the two comparisons ignore its case; any other
                ' value, including an empty one, centres the text.
                If upperAlignment = StringTable.StringTable.GetString(32856) Then
                    ' Vul alle spaties achteraan
                    PadToWidth = trimmedText & New String(" "c, padding)
                Else
                    If upperAlignment = StringTable.StringTable.GetString(32862) Then
                        ' Vul alle spaties vooraan
                        PadToWidth = New String(" "c, padding) & trimmedText
                    Else
                        ' centreren
                        half = Int(padding / 2)
                        ' Int rounds the half down, so the extra space goes on the right: padding
                        ' 5 gives 2 spaces before and 3 after.
                        PadToWidth = New String(" "c, CInt(half)) & trimmedText & New String(" "c, CInt(padding - half))
                    End If
                End If
            End If

        End If

    End Function
    ''' <summary>
    ''' Sets every per-group one-dimensional array to upper bound GroupCount, keeping the existing
    ''' entries. Call it after GroupCount changes and before indexing new groups. Arrays that are
    ''' still Nothing are created, and a smaller GroupCount drops the entries above the new bound.
    ''' GroupCount -1 gives empty arrays.
    ''' </summary>
    Public Sub ResizeStringArrays()
        '*******************************************************
        '*	Functie: Geheugenruimte creeren voor de extra velden
        '*******************************************************

        ReDim Preserve Labels(GroupCount)

        ReDim Preserve FieldTypes(GroupCount)

        ReDim Preserve FieldTables(GroupCount)

        ReDim Preserve BookmarkNames(GroupCount)

        ReDim Preserve LinkTypes(GroupCount)

        ReDim Preserve SettingNumbers(GroupCount)

        ReDim Preserve ConnectionNames(GroupCount)

        ReDim Preserve LinkStrings(GroupCount)

        ReDim Preserve BookmarkFormats(GroupCount)

        ReDim Preserve FormulaParts(GroupCount)

        ReDim Preserve ChoiceFields(GroupCount)

        ReDim Preserve ShowFlags(GroupCount)

        ReDim Preserve LeftValues(GroupCount)

        ReDim Preserve RightValues(GroupCount)

        ReDim Preserve FieldDescriptions(GroupCount)

        ReDim Preserve PostFlags(GroupCount)

        ReDim Preserve ConfirmFlags(GroupCount)

        ReDim Preserve Captions(GroupCount)

        ReDim Preserve Descriptions(GroupCount)

        ReDim Preserve FieldExtra1(GroupCount)

        ReDim Preserve FieldExtra3(GroupCount)

        ReDim Preserve FieldExtra2(GroupCount)

        ReDim Preserve ListValues1(GroupCount)

        ReDim Preserve ListValues2(GroupCount)

        ReDim Preserve ListValues3(GroupCount)

        ReDim Preserve Keys(GroupCount)

        ReDim Preserve KeyValues1(GroupCount)

        ReDim Preserve KeyValues2(GroupCount)

        ReDim Preserve KeyValues3(GroupCount)

        ReDim Preserve KeyValues4(GroupCount)

        ReDim Preserve KeyValues5(GroupCount)

        ReDim Preserve KeyValues6(GroupCount)

        ReDim Preserve KeyValues7(GroupCount)

        ReDim Preserve KeyValues8(GroupCount)

        ' The group arrays from here on are resized to the same bound, so all per-group arrays
        ' keep matching lengths.
        ReDim Preserve A7nF9FZKyD(GroupCount)
        ReDim Preserve amcFUNtE53(GroupCount)
        ReDim Preserve GroupDescriptions(GroupCount)
        ReDim Preserve GroupDocumentNumbers(GroupCount)
        ReDim Preserve GroupExtra1(GroupCount)
        ReDim Preserve GroupExtra2(GroupCount)
        ReDim Preserve GroupExtra3(GroupCount)
        ReDim Preserve GroupFloors(GroupCount)
        ReDim Preserve GroupInfoText(GroupCount)
        ReDim Preserve GroupLocations(GroupCount)
        ReDim Preserve GroupNames(GroupCount)
        ReDim Preserve GroupNotes(GroupCount)
        ReDim Preserve GroupOptions1(GroupCount)
        ReDim Preserve GroupOptions2(GroupCount)
        ReDim Preserve GroupOptions3(GroupCount)
        ReDim Preserve GroupText(GroupCount)
        ReDim Preserve GroupText1(GroupCount)
        ReDim Preserve GroupText2(GroupCount)
        ReDim Preserve GroupText3(GroupCount)
        ReDim Preserve GroupText4(GroupCount)
        ReDim Preserve GroupText5(GroupCount)
        ReDim Preserve GroupText6(GroupCount)
        ReDim Preserve GroupText7(GroupCount)
        ReDim Preserve GroupText8(GroupCount)
        ReDim Preserve GroupText9(GroupCount)
        ReDim Preserve GroupTextA(GroupCount)
        ReDim Preserve GroupTextB(GroupCount)
        ReDim Preserve GroupTextC(GroupCount)
        ReDim Preserve GroupTextD(GroupCount)
        ReDim Preserve GroupTextE(GroupCount)
        ReDim Preserve GroupTextF(GroupCount)
        ReDim Preserve GroupTextG(GroupCount)
        ReDim Preserve GroupTexts(GroupCount)
        ReDim Preserve GroupTitles(GroupCount)
        ReDim Preserve GroupValues1(GroupCount)
        ReDim Preserve GroupValues2(GroupCount)
        ReDim Preserve GroupValues3(GroupCount)
        ReDim Preserve GroupValues4(GroupCount)
        ReDim Preserve iC7F4bccI1(GroupCount)
        ReDim Preserve MSCQpQsVS3(GroupCount)
        ReDim Preserve sEOQ4ATfdO(GroupCount)
        ReDim Preserve wn9Qm1brG1(GroupCount)
        ReDim Preserve XKjQrCGJHN(GroupCount)
        ReDim Preserve YfbQUPWiuP(GroupCount)
        ReDim Preserve z8LFrPnhHP(GroupCount)
    End Sub
    ''' <summary>
    ''' Gives every grid the bounds (500, upperBound), keeping existing cells. ReDim Preserve can
    ''' change only the last dimension, so each grid must be Nothing or already have a first upper
    ''' bound of 500, or the call fails at run time. Lowering upperBound drops the columns above it.
    ''' upperBound is passed ByRef but not changed.
    ''' </summary>
    Public Sub ResizeGridArrays(ByRef upperBound As Integer)

        ' Every grid uses the same first bound, 500, so row indexes 0 to 500 are valid in all of
        ' them after this call.
        ReDim Preserve Suffixes(500, upperBound)

        ReDim Preserve PhoneList(500, upperBound)

        ReDim Preserve FaxList(500, upperBound)

        ReDim Preserve MailList(500, upperBound)

        ReDim Preserve AddressGrid1(500, upperBound)

        ReDim Preserve AddressGrid2(500, upperBound)

        ReDim Preserve ReportLayouts(500, upperBound)
        ReDim Preserve ReportLayouts2(500, upperBound)

        ReDim Preserve ReportLayouts3(500, upperBound)

        ReDim Preserve ReportLayouts4(500, upperBound)

        ReDim Preserve ReportLayouts5(500, upperBound)

        ReDim Preserve GridM(500, upperBound)

        ReDim Preserve JobPhaseInfo(500, upperBound)

        ReDim Preserve JobPhaseInfo2(500, upperBound)

        ReDim Preserve GridT(500, upperBound)

        ReDim Preserve GridR(500, upperBound)

        ReDim Preserve ExtraFields(500, upperBound)

        ReDim Preserve LetterLogos(500, upperBound)

        ReDim Preserve GridD(500, upperBound)

        ReDim Preserve GridN(500, upperBound)

        ReDim Preserve GridF(500, upperBound)

        ReDim Preserve GridTk(500, upperBound)

        ReDim Preserve GridP(500, upperBound)

        ReDim Preserve GridCs(500, upperBound)

        ReDim Preserve GridU(500, upperBound)

        ReDim Preserve Modes(500, upperBound)

        ReDim Preserve GridL(500, upperBound)

        ReDim Preserve GroupedFields(500, upperBound)

        ReDim Preserve GridQv(500, upperBound)

        ReDim Preserve PrintJobFixes(500, upperBound)

        ReDim Preserve GridQh(500, upperBound)

        ReDim Preserve GridEe(500, upperBound)

        ReDim Preserve GridP7(500, upperBound)

        ReDim Preserve GridJ(500, upperBound)

        ReDim Preserve GridZq(500, upperBound)

        ReDim Preserve GridTw(500, upperBound)

        ReDim Preserve GridB(500, upperBound)

        ReDim Preserve GridG(500, upperBound)

        ReDim Preserve ParameterGrid(500, upperBound)

        ReDim Preserve ComposeGrid1(500, upperBound)

        ReDim Preserve ComposeGrid2(500, upperBound)

        ReDim Preserve DataGrid1(500, upperBound)

        ReDim Preserve DataGrid2(500, upperBound)

        ReDim Preserve DataGrid3(500, upperBound)

        ReDim Preserve DataGrid4(500, upperBound)

        ReDim Preserve DataGrid5(500, upperBound)

        ReDim Preserve DataGrid7(500, upperBound)

        ReDim Preserve DataGrid8(500, upperBound)

        ReDim Preserve DataGrid9(500, upperBound)

        ReDim Preserve DataGrid10(500, upperBound)

        ReDim Preserve DataGrid11(500, upperBound)

        ReDim Preserve DataGrid12(500, upperBound)

        ReDim Preserve DataGrid13(500, upperBound)

        ReDim Preserve DataGrid14(500, upperBound)

        ReDim Preserve GridZ(500, upperBound)

        ReDim Preserve GridV(500, upperBound)

        ReDim Preserve GridFv(500, upperBound)

        ReDim Preserve DataGrid20(500, upperBound)

        ReDim Preserve GridO(500, upperBound)

        ReDim Preserve GridI(500, upperBound)

        ReDim Preserve GridE(500, upperBound)

        ReDim Preserve GridA(500, upperBound)

        ReDim Preserve GridRow(500, upperBound)

        ReDim Preserve Names(500, upperBound)

        ReDim Preserve GridFe(500, upperBound)

        ReDim Preserve GridEv(500, upperBound)

        ReDim Preserve GridAt(500, upperBound)

        ReDim Preserve DataGrid15(500, upperBound)

        ReDim Preserve DataGrid16(500, upperBound)

        ReDim Preserve DataGrid17(500, upperBound)

        ReDim Preserve DataGrid18(500, upperBound)

        ReDim Preserve DataGrid19(500, upperBound)

        ReDim Preserve DataGrid6(500, upperBound)

        ReDim Preserve AcknowledgementText(500, upperBound)
        ReDim Preserve AlternateEntries(500, upperBound)
        ReDim Preserve AltSuffixes(500, upperBound)
        ReDim Preserve AnalysisStatus(500, upperBound)
        ReDim Preserve arAsbReportTextGlobals(500, upperBound)
        ReDim Preserve aXfQKYXG7C(500, upperBound)
        ReDim Preserve Categories(500, upperBound)
        ReDim Preserve CellExtras1(500, upperBound)
        ReDim Preserve CellExtras2(500, upperBound)
        ReDim Preserve CellExtras3(500, upperBound)
        ReDim Preserve CellNotes1(500, upperBound)
        ReDim Preserve CellNotes2(500, upperBound)
        ReDim Preserve CellNotes3(500, upperBound)
        ReDim Preserve CellNotes4(500, upperBound)
        ReDim Preserve CellNotes5(500, upperBound)
        ReDim Preserve CellOptions1(500, upperBound)
        ReDim Preserve CellOptions2(500, upperBound)
        ReDim Preserve CellOptions3(500, upperBound)
        ReDim Preserve CellOptions4(500, upperBound)
        ReDim Preserve CellResults(500, upperBound)
        ReDim Preserve CellTexts(500, upperBound)
        ReDim Preserve CellValues1(500, upperBound)
        ReDim Preserve CellValues10(500, upperBound)
        ReDim Preserve CellValues11(500, upperBound)
        ReDim Preserve CellValues12(500, upperBound)
        ReDim Preserve CellValues13(500, upperBound)
        ReDim Preserve CellValues14(500, upperBound)
        ReDim Preserve CellValues15(500, upperBound)
        ReDim Preserve CellValues16(500, upperBound)
        ReDim Preserve CellValues2(500, upperBound)
        ReDim Preserve CellValues3(500, upperBound)
        ReDim Preserve CellValues4(500, upperBound)
        ReDim Preserve CellValues5(500, upperBound)
        ReDim Preserve CellValues6(500, upperBound)
        ReDim Preserve CellValues7(500, upperBound)
        ReDim Preserve CellValues8(500, upperBound)
        ReDim Preserve CellValues9(500, upperBound)
        ReDim Preserve cevQsqbKSv(500, upperBound)
        ReDim Preserve Codes(500, upperBound)
        ReDim Preserve ColumnCodes(500, upperBound)
        ReDim Preserve ColumnKinds(500, upperBound)
        ReDim Preserve ColumnNames(500, upperBound)
        ReDim Preserve Conditions(500, upperBound)
        ReDim Preserve CscQypKbPD(500, upperBound)
        ReDim Preserve dee2uj5yjq(500, upperBound)
        ReDim Preserve DIgQHPuYwH(500, upperBound)
        ReDim Preserve dYtQ8Z9mQK(500, upperBound)
        ReDim Preserve EeGQlaZIhw(500, upperBound)
        ReDim Preserve Entries(500, upperBound)
        ReDim Preserve FCQQkYN287(500, upperBound)
        ReDim Preserve FieldNames(500, upperBound)
        ReDim Preserve fv0QgXk6LI(500, upperBound)
        ReDim Preserve Groups(500, upperBound)
        ReDim Preserve Hf8Qx3BHXF(500, upperBound)
        ReDim Preserve iK0QtJAGQx(500, upperBound)
        ReDim Preserve ItemCodes(500, upperBound)
        ReDim Preserve ItemDescriptions(500, upperBound)
        ReDim Preserve ItemDocumentNumbers(500, upperBound)
        ReDim Preserve ItemExtra1(500, upperBound)
        ReDim Preserve ItemExtra2(500, upperBound)
        ReDim Preserve ItemKeys(500, upperBound)
        ReDim Preserve ItemKinds(500, upperBound)
        ReDim Preserve ItemLocations(500, upperBound)
        ReDim Preserve ItemNotes1(500, upperBound)
        ReDim Preserve ItemNotes2(500, upperBound)
        ReDim Preserve ItemNotesA(500, upperBound)
        ReDim Preserve ItemNotesB(500, upperBound)
        ReDim Preserve ItemNotesC(500, upperBound)
        ReDim Preserve ItemNotesD(500, upperBound)
        ReDim Preserve ItemNotesE(500, upperBound)
        ReDim Preserve ItemNotesF(500, upperBound)
        ReDim Preserve ItemNotesG(500, upperBound)
        ReDim Preserve ItemOptions1(500, upperBound)
        ReDim Preserve ItemOptions2(500, upperBound)
        ReDim Preserve ItemOptions3(500, upperBound)
        ReDim Preserve ItemOptions4(500, upperBound)
        ReDim Preserve ItemOptions5(500, upperBound)
        ReDim Preserve ItemPositions(500, upperBound)
        ReDim Preserve ItemRemarks(500, upperBound)
        ReDim Preserve ItemState(500, upperBound)
        ReDim Preserve ItemText(500, upperBound)
        ReDim Preserve ItemText1(500, upperBound)
        ReDim Preserve ItemText10(500, upperBound)
        ReDim Preserve ItemText11(500, upperBound)
        ReDim Preserve ItemText12(500, upperBound)
        ReDim Preserve ItemText13(500, upperBound)
        ReDim Preserve ItemText14(500, upperBound)
        ReDim Preserve ItemText15(500, upperBound)
        ReDim Preserve ItemText16(500, upperBound)
        ReDim Preserve ItemText17(500, upperBound)
        ReDim Preserve ItemText18(500, upperBound)
        ReDim Preserve ItemText19(500, upperBound)
        ReDim Preserve ItemText2(500, upperBound)
        ReDim Preserve ItemText20(500, upperBound)
        ReDim Preserve ItemText21(500, upperBound)
        ReDim Preserve ItemText22(500, upperBound)
        ReDim Preserve ItemText23(500, upperBound)
        ReDim Preserve ItemText24(500, upperBound)
        ReDim Preserve ItemText25(500, upperBound)
        ReDim Preserve ItemText26(500, upperBound)
        ReDim Preserve ItemText3(500, upperBound)
        ReDim Preserve ItemText4(500, upperBound)
        ReDim Preserve ItemText5(500, upperBound)
        ReDim Preserve ItemText6(500, upperBound)
        ReDim Preserve ItemText7(500, upperBound)
        ReDim Preserve ItemText8(500, upperBound)
        ReDim Preserve ItemText9(500, upperBound)
        ReDim Preserve ItemTextA(500, upperBound)
        ReDim Preserve ItemTextB(500, upperBound)
        ReDim Preserve ItemTextC(500, upperBound)
        ReDim Preserve ItemTextD(500, upperBound)
        ReDim Preserve ItemTextE(500, upperBound)
        ReDim Preserve ItemTextF(500, upperBound)
        ReDim Preserve ItemTextG(500, upperBound)
        ReDim Preserve ItemTextH(500, upperBound)
        ReDim Preserve ItemTextI(500, upperBound)
        ReDim Preserve ItemTextJ(500, upperBound)
        ReDim Preserve ItemTextK(500, upperBound)
        ReDim Preserve ItemTextL(500, upperBound)
        ReDim Preserve ItemTextM(500, upperBound)
        ReDim Preserve ItemTextN(500, upperBound)
        ReDim Preserve ItemTextO(500, upperBound)
        ReDim Preserve ItemTextP(500, upperBound)
        ReDim Preserve ItemTextQ(500, upperBound)
        ReDim Preserve ItemTextR(500, upperBound)
        ReDim Preserve ItemTextS(500, upperBound)
        ReDim Preserve ItemTextT(500, upperBound)
        ReDim Preserve ItemTextU(500, upperBound)
        ReDim Preserve ItemTextV(500, upperBound)
        ReDim Preserve ItemTextW(500, upperBound)
        ReDim Preserve ItemTextX(500, upperBound)
        ReDim Preserve ItemTextY(500, upperBound)
        ReDim Preserve ItemTextZ(500, upperBound)
        ReDim Preserve IumQDFeEYD(500, upperBound)
        ReDim Preserve jVBQOoqlmb(500, upperBound)
        ReDim Preserve JXVQfL7rmT(500, upperBound)
        ReDim Preserve KRIQ6buUIP(500, upperBound)
        ReDim Preserve LocationMtx(500, upperBound)
        ReDim Preserve Locations(500, upperBound)
        ReDim Preserve LooseMtx(500, upperBound)
        ReDim Preserve lSCQBdxMNo(500, upperBound)
        ReDim Preserve m2JQGGweWB(500, upperBound)
        ReDim Preserve MeasurePoints(500, upperBound)
        ReDim Preserve NoqQYlOJEA(500, upperBound)
        ReDim Preserve NxbQiKVt0M(500, upperBound)
        ReDim Preserve p70Q5k70q2(500, upperBound)
        ReDim Preserve P7iQ3a0U3o(500, upperBound)
        ReDim Preserve ParagraphText(500, upperBound)
        ReDim Preserve Passed(500, upperBound)
        ReDim Preserve PhotoNumbers(500, upperBound)
        ReDim Preserve PointsMtx(500, upperBound)
        ReDim Preserve Qp2QemVnt3(500, upperBound)
        ReDim Preserve QVpQ9Tb5A1(500, upperBound)
        ReDim Preserve References(500, upperBound)
        ReDim Preserve ReportingTable(500, upperBound)
        ReDim Preserve rLxQPNcsGH(500, upperBound)
        ReDim Preserve RnDQaVexiy(500, upperBound)
        ReDim Preserve rSmQhNPpq9(500, upperBound)
        ReDim Preserve SelectionFlags(500, upperBound)
        ReDim Preserve SFw2afb8qi(500, upperBound)
        ReDim Preserve StateMtx(500, upperBound)
        ReDim Preserve SubKeys(500, upperBound)
        ReDim Preserve SubTypes(500, upperBound)
        ReDim Preserve SurfaceMtx(500, upperBound)
        ReDim Preserve T2MQEMoMWk(500, upperBound)
        ReDim Preserve TableText1(500, upperBound)
        ReDim Preserve TableText2(500, upperBound)
        ReDim Preserve TableText3(500, upperBound)
        ReDim Preserve tkEQ0MNSb2(500, upperBound)
        ReDim Preserve TypeCodesA(500, upperBound)
        ReDim Preserve TypeCodesB(500, upperBound)
        ReDim Preserve uUQQwM4gpr(500, upperBound)
        ReDim Preserve V2DQRBy05T(500, upperBound)
        ReDim Preserve v9nQTnUZMJ(500, upperBound)
        ReDim Preserve ValueMtx(500, upperBound)
        ReDim Preserve vCFQW5D8y2(500, upperBound)
        ReDim Preserve w8XQI5dNln(500, upperBound)
        ReDim Preserve WeatherholeMtx(500, upperBound)
        ReDim Preserve WeatheringMtx(500, upperBound)
        ReDim Preserve xL22keksGl(500, upperBound)
        ReDim Preserve YdmQNH4GUN(500, upperBound)
        ReDim Preserve zPUQuK7BrW(500, upperBound)
        ReDim Preserve zQgQAn3yPE(500, upperBound)
    End Sub
    ''' <summary>
    ''' Pads value to width with PadToWidth and appends the result to the line buffer, so a field
    ''' overflow can raise the one-time warning and the padded text may be written straight to file
    ''' number 1.
    ''' </summary>
    Public Sub PadAndFlush(ByRef value As Object, ByRef width As Object, ByRef alignment As String)
        Dim padded As String

        padded = PadToWidth(value, width, alignment)


        FlushLineBuffer(padded)
    End Sub

    ''' <summary>
    ''' Wraps My.Computer.Keyboard.SendKeys, which types into whatever window is active. With wait
    ''' True it waits until the keys are processed. Its special characters must already be encoded
    ''' in keystrokes.
    ''' </summary>
    Public Sub SendKeystrokes(ByVal keystrokes As String, ByVal wait As Boolean)
        My.Computer.Keyboard.SendKeys(keystrokes, wait)
    End Sub
    ''' <summary>
    ''' Converts pixels to twips, 1440 per inch, using the horizontal DPI of the progress form. For
    ''' example, 100 pixels at 96 DPI gives 1500 twips. The form must exist, because a Graphics
    ''' object is created from it on each call.
    ''' </summary>
    Public Function ToTwipsX(ByRef pixels As Integer) As Double
        Return pixels * 1440 / RapportVoortgang.VoortgangRapportfrm.CreateGraphics().DpiX
    End Function


    ''' <summary>
    ''' Same conversion as ToTwipsX but with the vertical DPI, so the results differ only on
    ''' displays whose horizontal and vertical DPI differ.
    ''' </summary>
    Public Function ToTwipsY(ByRef pixels As Integer) As Double

        Return pixels * 1440 / RapportVoortgang.VoortgangRapportfrm.CreateGraphics().DpiY
    End Function

End Module
End Namespace

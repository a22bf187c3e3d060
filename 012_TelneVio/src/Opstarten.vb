' Holds the program-wide state that the rest of the application reads and writes. This includes
' folder paths and ini-file handles filled at startup, configuration switches kept mostly as
' "0"/"1" or "T"/"F" strings, the current project's descriptive fields, and many record arrays,
' each paired with a count. Because these are module-level fields, the whole program shares one
' copy, so a value one part of the program sets is the value every other part reads. Fields
' declared with New, among them a row of screen objects and two dictionaries, are built by the
' module's shared initializer the first time any member of the module is touched; the rest stay
' Nothing, zero or False until assigned. The module also declares Win32 shell and window
' functions, including two same-named SHGetFolderPath entries that VB chooses between by argument
' types.
Option Strict Off
Option Explicit On

Imports RALVORIA.Applications
Imports RALVORIA.Applications.RALVORIA_Applications_Functions
Imports RALVORIA.Asbestos
Imports RALVORIA.Asbestos.RALVORIA_Asbestos_Functions
Imports RALVORIA.General.RALVORIA_General_Functions
Imports RALVORIA.General
Imports RALVORIA.Reporting
Imports System.Data.SqlClient
Imports MelleRia
Imports CDatabase
Imports RALVORIA.Camera
Imports RALVORIA.APEX.RALVORIA_ApeX_Functions
Imports RALVORIA.GraphicsMarkerPlus.RALVORIA_GraphicsMarkerPlus_Functions
Imports System.Runtime.InteropServices
Imports System.Text

Partial Module Opstarten
    ' DEZE MODULE IS BEDOELD VOOR VARIABELEN UIT DE OPSTART (asbestop.ini)
    Public gdStartTimer As Date

    ''' <summary>
    ''' Private, so only code inside module Opstarten, including its other Partial parts, can reach
    ''' these two byte arrays; both are Nothing until something in the module assigns them.
    ''' </summary>
    Private mbytKey() As Byte
    Private mbytIV() As Byte
    ''' <summary>
    ''' As a Const, this value is copied into every place that uses it at compile time, so changing
    ''' it takes effect only after those places are recompiled.
    ''' </summary>
    Public Const gsFileVersion As String = "3"
    ''' <summary>
    ''' Boolean with no initializer, so it reads False until set.
    ''' </summary>
    Public gbmnProjectKlaarzettenVoorVerzending As Boolean
    ''' <summary>
    ''' Kept as a String holding "T" or "F", so callers must compare it with those letters; until
    ''' assigned it is Nothing, which VB's = operator treats as equal to "".
    ''' </summary>
    Public gsShowTranslationNumbers As String 'T/F
    Public gsRetourInputBox As String 'T/F; als de retour van de input is, dan wordt True
    ''' <summary>
    ''' These directory strings are Nothing until startup fills them. VB's &amp; operator treats
    ''' Nothing as "", but calling a String method such as .Length on them throws a
    ''' NullReferenceException.
    ''' </summary>
    Public gsDirProject As String
    Public gsDirConfig As String
    Public gsProjnaam As String
    Public gsDirProgram As String
    Public gsDirConfigCentraal As String
    Public gsDirTabTipKeyboard As String
    Public gsDirProjectAktueel As String
    Public gsDirDatabase As String
    Public gsDirCommunicatie As String
    ''' <summary>
    ''' These ini handles are Nothing until created. The first two use the name iniFile as the
    ''' Imports list resolves it, while IniFileShowHide names the General namespace's type
    ''' explicitly.
    ''' </summary>
    Public IniFileVelsaviaIni As iniFile
    Public IniFile2 As iniFile
    Public IniFileShowHide As RALVORIA.General.iniFile

    Public gsASBFilenaam As String
    Public gsDirRALVORIAServerConfig As String
    Public gsDirRALVORIAServerInspectors As String

    ''' <summary>
    ''' A Date with no initializer holds Date.MinValue (1 January of year 1, midnight), not Nothing.
    ''' Test it against that value to see whether it was ever set.
    ''' </summary>
    Public gdDateStart As Date
    Public ASBESTDEMO As Boolean
    ''' <summary>
    ''' The array is Nothing until ReDim sizes it, so reading TEKSTEN(i) earlier throws a
    ''' NullReferenceException.
    ''' </summary>
    Public TEKSTEN() As String
    'Constants for extended folder names
    Public Const S_OK As Integer = 0
    ''' <summary>
    ''' Return codes to compare with SHGetFolderPath results. S_OK (0) means the path was written,
    ''' and S_FALSE (1) means the folder does not exist.
    ''' </summary>
    Public Const S_FALSE As Integer = 1
    ''' <summary>
    ''' A hex literal that fits in 32 bits is typed Integer, so this constant is negative
    ''' (-2147024809). It compares directly with the Integer returned by the declarations below.
    ''' </summary>
    Public Const E_INVALIDARG As Integer = &H80070057
    ''' <summary>
    ''' The S suffix makes a Short literal that widens to Long. Passed with a String buffer, one
    ''' selects the Declare overload, with a StringBuilder the DllImport one; both need it narrowed
    ''' to Integer, which Option Strict Off does implicitly.
    ''' </summary>
    Public Const CSIDL_LOCAL_APPDATA As Long = &H1CS
    ''' <summary>
    ''' The L suffix makes this a Long holding 32768. OR-ing it into a folder id asks the shell to
    ''' create the folder if it is missing: CSIDL_LOCAL_APPDATA Or CSIDL_FLAG_CREATE gives
    ''' &amp;H801C (32796), which Option Strict Off narrows into the Integer nFolder parameter.
    ''' </summary>
    Public Const CSIDL_FLAG_CREATE As Long = &H8000L
    ''' <summary>
    ''' &amp;H23 is 35. Like the constant above, it is a Long that narrows to Integer when passed.
    ''' </summary>
    Public Const CSIDL_COMMON_APPDATA As Long = &H23S
    ''' <summary>
    ''' One of these two values goes in the dwFlags argument of SHGetFolderPath.
    ''' </summary>
    Public Const SHGFP_TYPE_CURRENT As Integer = 0 ' current value for user, verify it exists
    Public Const SHGFP_TYPE_DEFAULT As Integer = 1 ' default value, may not exist
    ''' <summary>
    ''' A String buffer passed ByVal to the ANSI declarations below must already hold at least
    ''' MAX_PATH characters, for example Space(MAX_PATH). The returned path ends at the first
    ''' Chr(0), so trim from there.
    ''' </summary>
    Public Const MAX_PATH As Long = 260
    ''' <summary>
    ''' Nonzero means a network path and zero means not. The result is an Integer, not a Boolean, so
    ''' test it against 0.
    ''' </summary>
    Public Declare Function PathIsNetworkPath Lib "shlwapi.dll" Alias "PathIsNetworkPathA" (ByVal pszPath As String) As Integer
    ''' <summary>
    ''' With Declare, a ByVal String goes to the DLL as an ANSI character pointer. The DLL is loaded
    ''' only at the first call, so a missing file raises DllNotFoundException at that call, not at
    ''' program start.
    ''' </summary>
    Public Declare Sub VERPROT32CALL Lib "SCPW32.DLL" (ByVal lpString As String)
    Public Declare Sub VERNLW32CALL Lib "NLWDLL32.DLL" (ByVal lpString As String)
    ''' <summary>
    ''' Declare defaults to ANSI marshalling, matching the A entry point named in Alias. Integer
    ''' handles keep this overload apart from the IntPtr one below.
    ''' </summary>
    Public Declare Function SHGetFolderPath Lib "shfolder.dll" Alias "SHGetFolderPathA" (ByVal hwndOwner As Integer, ByVal nFolder As Integer, ByVal hToken As Integer, ByVal dwFlags As Integer, ByVal pszPath As String) As Integer

    ''' <summary>
    ''' Same name as the Declare above, so VB chooses between them by argument types: an IntPtr
    ''' owner with a StringBuilder reaches shell32, while Integer arguments with a String reach
    ''' shfolder. No CharSet is set, so DllImport marshals ANSI and binds to SHGetFolderPathA. The
    ''' StringBuilder needs a capacity of at least MAX_PATH (260), because the function assumes a
    ''' buffer of that size.
    ''' </summary>
    <DllImport("shell32.dll", EntryPoint:="SHGetFolderPath")>
    Public Function SHGetFolderPath(ByVal hwndOwner As IntPtr, ByVal nFolder As Integer, ByVal hToken As IntPtr, ByVal dwFlags As Integer, ByVal pszPath As StringBuilder) As Integer
    End Function

    ''' <summary>
    ''' Uses a distinct name for the same ANSI entry point, so callers reach shfolder without
    ''' depending on VB's overload choice. The loader appends ".dll" to "shfolder" itself.
    ''' </summary>
    Public Declare Function SHGetFolderPath1 Lib "shfolder" Alias "SHGetFolderPathA" (ByVal hwndOwner As Integer, ByVal nFolder As Integer, ByVal hToken As Integer, ByVal dwFlags As Integer, ByVal pszPath As String) As Integer

    ''' <summary>
    ''' PostMessage queues the message and returns at once without waiting for the target window to
    ''' process it. Because SetLastError is True, Marshal.GetLastWin32Error explains a False result.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="PostMessage", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Function PostMessage(ByVal hWnd As IntPtr, ByVal Msg As UInteger, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Returns IntPtr.Zero when no top-level window matches. Passing Nothing for either argument
    ''' leaves that criterion unchecked.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="FindWindow", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    End Function

    '   Vessel files toevoegingen
    Public gbInBeeld As Boolean = False
    ''' <summary>
    ''' The object fields created with New below are built in the module's shared initializer. If
    ''' any of those constructors throws, every later access to this module fails with a
    ''' TypeInitializationException.
    ''' </summary>
    Public gbModusVoorbereiding As Boolean = False
    Public frmConfig As New Configuratie
    Public gsDirArchiefLocatieAktueel As String = ""
    ''' <summary>
    ''' Each of these fields holds one shared instance for the whole program, created once when the
    ''' module initializes, not each time it is used.
    ''' </summary>
    Public frmAbout As New About
    Public frmLicInfo As LicentieInfo = New LicentieInfo
    Public frmInputbox As New Inputb
    Public frmKis As New KisForm
    Public frmHoofdmenu As New Hoofdmenu
    Public gbMakeDataDump As Boolean = False
    Public gsSerienumLicentie As String = ""
    Public gsCopyProtectionUser As String = ""
    ' The answer of a sub-dialog (KisModify: OK or ANNULEREN; KisForm: WIJZIG).
    Public gsWizardAnswerSub As String = ""
    ''' <summary>
    ''' Switches like this one are Strings. Under Option Strict Off, comparing one with a number
    ''' such as 0 converts the string to a number, and a non-numeric value then throws
    ''' InvalidCastException.
    ''' </summary>
    Public gsSyrilinFlag As String = "0"
    Public gbConfigFromStart As Boolean = False
    Public gsShowVerzendenEnOntvangen As String = ""
    Public gsDirUitwisselmapFotos As String = ""
    Public gsButtonFotosNietTonen As String = "0"
    Public frmSplash As New Splash
    Public frmBadge As New Badge
    Public frmSplashVoorbereiding As New SplashVoorbereiding
    Public frmSplashCloudVoorbereiding As New SplashCloudVoorbereiding
    Public frmSplashCloudInventarisatie As New SplashCloudInventarisatie
    Public frmSplashEindcontrole As New SplashEindcontrole
    Public frmSplashEindcontroleWerkvoorbereiding As New SplashEindcontroleWerkvoorbereiding
    Public gsShowWebStatus As String = "1"
    Public gbrapportagesFromCloud As Boolean = False
    Public gbKISFromCloud As Boolean = False
    Public gbHybrideDB As Boolean = False
    Public gbLocalInstallation As Boolean = False
    ''' <summary>
    ''' These are Public variables, not constants, so any code can change them. &amp;H112 is 274 and
    ''' &amp;HF060UI is 61536; posting WM_SYSCOMMAND with wParam SC_CLOSE is the standard Win32
    ''' request for a window to close.
    ''' </summary>
    Public WM_SYSCOMMAND As Integer = &H112
    Public SC_CLOSE As UInteger = &HF060UI
    Public gsToonKeyboardDynamisch As String = "0"
    ''' <summary>
    ''' Unlike most flags here, this one starts True.
    ''' </summary>
    Public PLANMODE As Boolean = True
    Public gsDateFormat As String
    Public gsyriLinrMode As String
    Public gsyriLinrProjectName As String
    Public gsyriLinrAsbName As String
    ''' <summary>
    ''' Each NVELDEN counter is a Short, limited to 32767, and each VELDEN array is Nothing until
    ''' dimensioned. Because the MAXNVELDEN bounds are variables starting at 100 rather than
    ''' constants, code can raise them at runtime.
    ''' </summary>
    Public NVELDEN0 As Short
    Public MAXNVELDEN0 As Short = 100
    Public VELDEN0() As String
    Public NVELDEN1 As Short
    Public MAXNVELDEN1 As Short = 100
    Public VELDEN1() As String
    Public NVELDEN2 As Short
    Public MAXNVELDEN2 As Short = 100
    Public VELDEN2() As String
    ''' <summary>
    ''' The project-description strings from here on stay Nothing until a project is loaded. A later
    ''' project that leaves one unassigned keeps the previous project's value, because nothing here
    ''' resets them.
    ''' </summary>
    Public PROJOMSCH As String
    Public gsProjectFase As String
    Public TYPESINV As String
    Public gsLocationStreet As String
    Public gsLocationNumber As String
    Public gsLocationNumberLetter As String
    Public gsLocationNumberAddition As String
    Public POSTCODE As String
    Public WOONPLAATS As String
    Public INSPECTEUR As String
    Public DATUMINS As String
    Public gsInspectieTijdstip As String
    Public gsProjectGUID As String
    Public gsOpdrachtgeverNaam As String
    Public gsOpdrachtgeverAdres As String
    Public gsOpdrachtgeverPostcode As String
    Public gsOpdrachtgeverPlaats As String
    Public gsOpdrachtgeverContTitel As String
    Public gsOpdrachtgeverContVoorl As String
    Public gsOpdrachtgeverContNaam As String
    Public gsOpdrachtgeverTelefoon As String
    Public gsOpdrachtgeverEmail As String
    Public gsOpdrachtgeverKlantcode As String
    Public gsOpdrachtgeverLogoNaam As String
    Public gsEigenaarNaam As String
    Public gsEigenaarAdres As String
    Public gsEigenaarPostcode As String
    Public gsEigenaarPlaats As String
    Public gsEigenaarTelefoon As String
    Public gsEigenaarEmail As String
    Public gsEigenaarLogoNaam As String
    Public gsPlanningStart As String
    Public gsPlanningStartTijd As String
    Public gsPlanningEindeVerwacht As String
    Public gsPlanningEindeVerwachtTijd As String
    Public gsPlanningUitvoerenDoor As String
    Public gsPlanningCalamiteit As String
    Public gsLocatieTelefoon As String
    Public gsLocatieEmail As String
    Public gsLocatieInGebruik As String
    Public gsBouwwerk As String
    Public gsBouwwerkOverige As String
    Public gsLocatieObject As String
    Public gsLocatieOverig As String
    Public gsLocatieToegangsvoorwaarden As String
    Public gsLocatieCalamiteiten As String
    Public gs80Record As String
    Public gsTimewaxExport As String
    Public gsTimewaxAddReportDateTimeExport As String
    Public gsTimewaxAddReportDateTimeDatum As String
    Public gsTimewaxAddReportDateTimeDoor As String
    Public gsTimewaxAddReportDateTimeTijd As String
    Public gsTimewaxHardeBoeking As String
    Public gsTimewaxAddReportHardeBoeking As String
    Public OPMPROJ As String
    Public gsOpdrachtOmschrijving As String
    Public gsComplexcode As String
    Public gsProjectMonsterTellerStart As String
    Public gsProjectBronnummerTellerStart As String
    Public gsGemeente As String
    Public gsOnderwerpInspectie As String
    Public gsOnderwerpInspectieAnders As String
    Public gsOnderwerpInspectieOpmerking As String

    ''' <summary>
    ''' FLDS and KEYFLD are Nothing until sized, and NFLDS starts at 0.
    ''' </summary>
    Public KEYFLD() As String
    Public FLDS() As String
    Public NFLDS As Integer
    Public giFldsTreeviewIndex As Integer  ' hoeveelste regel als er inspecteurs worden ingelezen
    ''' <summary>
    ''' Declared as Object, so its elements are late-bound under Option Strict Off and member calls
    ''' on them are resolved only at runtime.
    ''' </summary>
    Public gsFldsTreeviewIndex() As Object ' nodig als er in de treeview wordt gezocht naar een subnaam

    Public gsMeldingsformulierAangemaakt As String = "0"
    Public gsMeldingsFormulierViaLAVS As String = ""
    ''' <summary>
    ''' These switches carry defaults that apply until configuration overwrites them, so a missing
    ''' setting falls back to the value shown.
    ''' </summary>
    Public gsBronHoeveelheidInvoertechniekGebruikt As String = "3"
    Public gsLicenseMaxActivations As String = "1"
    Public gsDefaultInspecteurWerk As String = ""
    Public gsCompanyTemp As String = ""
    Public gsCompanyRALVORIABedrijfIDTemp As String = ""
    Public gsToplaagInspectie As String = "0"
    Public gsHoofdgroepAspectVerplicht As String = "VERPLICHT"
    Public gsKopieObjectKey As String = ""
    Public gskopieObjectFlds As String = ""
    Public gsValideerVisueelMonsterBijDubbeleMonstercodes As String = "0"
    Public gsMonsterinvoerMethode As String = "1"
    Public gsVoortgangOpenenProject As String = "1"
    Public gsVerwijsMateriaalmonstersAlsVMBijKopie As String = "0"
    Public gsHandhaafVMmonstersBijKopie As String = "0"
    Public gsValideerInvoerBijSluitenInventarisatie As String = "0"
    Public gsVerwijderUitArchiefDirectVolledigVerwijderen As String = "0"
    Public gsCloseViaAfronden As String = "0"
    Public gsConfigRuimteKlapAltijdOpen As String = "0"
    Public gbSendType As Boolean = True
    ''' <summary>
    ''' A Double, so fractional values are kept.
    ''' </summary>
    Public gdTimeOutAccept As Double = 15
    Public gsSoftwarenaamComm As String = "ASBESTCE"
    Public lbCommAccepted As Boolean = True
    Public lsCommError As String = ""
    Public lsCommErrorShort As String = ""
    Public lbCommVerworpen As Boolean = False
    Public gsErrorsComm As String = ""
    Public gsTestWebAvailabilityStart As String = "0"
    Public gbTestWebAvailabilityCheck As Boolean = False
    Public gsKeyBoardOnly As String = "0"
    Public gsverwijderd As String = ""
    Public gbVerzendenActief As Boolean = False
    Public gbDeletedASB As Boolean = False
    Public gsFontAlgemeen As String = "Tahoma"
    Public giFontAlgemeen As Integer = 10
    Public gbCameraAvailable As Boolean = False
    ''' <summary>
    ''' Created empty at load. Dictionary.Add throws ArgumentException for a key that already
    ''' exists, while assigning through the indexer overwrites it.
    ''' </summary>
    Public GSVelsaviaTypeMessagesDict As New Dictionary(Of String, String)
    Public gsSelectedBronNaam As String = ""
    Public gsFotoFileSize As String = ""
    Public gsProjectNew As String = "0"
    Public lsNieuwToegevoegd As String = "0"
    Public gsStandaardBronnenModus As String = "0"

    ''' <summary>
    ''' Typed Object, so whatever is stored is used late-bound.
    ''' </summary>
    Public PuntentellingVersie As Object
    Public gsDoelRapport As String
    Public gsBeperkteDoelruimteJaNee As String
    Public gsBeperkteDoelruimte As String
    Public gsEnriaFlag As String
    Public giEnriaBronvolgnummer As Integer
    Public gsAanleidingInventarisatie As String
    Public giNrFotos As Integer
    ''' <summary>
    ''' Three parallel arrays that hold one photo per index, with giNrFotos as their shared count.
    ''' They must be sized together so the same index is valid in all three.
    ''' </summary>
    Public gsFotoBestand() As String
    Public gsFotoLegenda() As String
    Public gsFotoRuimte() As String
    ''' <summary>
    ''' Each giNrNNRecords counter starts at 0 and goes with the gsNNRecords array beside it, which
    ''' is Nothing until sized.
    ''' </summary>
    Public giNr10Records As Integer
    Public gs10Records() As String
    Public giNr14Records As Integer
    Public gs14Records() As String

    Public giNr15Records As Integer
    Public gs15Records() As String
    Public giNr18Records As Integer
    Public gs18Records() As String
    Public giNr19Records As Integer
    Public gs19Records() As String
    Public giNr3Records As Integer
    Public gs3Records() As String
    ''' <summary>
    ''' Unlike its neighbours, this is a single String, not an array, and has no count.
    ''' </summary>
    Public gs4Records As String
    Public giNr5Records As Integer
    Public gs5Records() As String
    Public giNr6Records As Integer
    Public gs6Records() As String

    Public gsSoftwareNaam As String
    Public gsVersie As String
    Public gsVersieFull As String
    Public gbNietReageren As Boolean
    'Algemene Rapportageteksten
    Public gsTermBeperkingen As String
    Public gsTermBeschrLocatie As String
    Public gsTermBouwgeschiedenis As String
    Public gsTermAfwijkingen As String
    Public gsTermOnvolledigOnderzoek As String
    Public gsTerm0Onderzoek As String
    ''' <summary>
    ''' Holds the nine characters Windows forbids in file names; Chr(34) is the double quote. For
    ''' example, "a:b".IndexOfAny(gsInvalChars.ToCharArray()) returns 1, the position of the colon.
    ''' </summary>
    Public Const gsInvalChars As String = "\" & "/" & ":" & "*" & "?" & Chr(34) & "<>|"
    Public gsDefaultInspecteur As String
    Public gsDefaultInspecteurCertificaat As String

    Public gsEmailSMTP As String
    ''' <summary>
    ''' The port and the yes/no settings here are Strings, so they must be converted before being
    ''' used as a number or a Boolean.
    ''' </summary>
    Public gsEmailSMTPPort As String
    Public gsEmailVan As String
    Public gsEmailVanNaam As String
    Public gsEmailUseSSL As String
    Public gsEmailUseAuthentication As String
    Public gsEmailCredentialsAccount As String
    Public gsEmailCredentialsPassword As String
    Public gsEmailMeldingsformulierTo As String
    Public gsDestructiefWerkUitgevoerdToelichting As String
    Public gsDestructiefWerkUitgevoerd As String
    Public gsSafetyPrecautionsRemarks As String
    Public gsSafetyPrecautions As String
    Public gsRemediationConclusionEndRemarks As String
    Public gsRemediationConclusionEnd As String
    Public gsRemediationNotInspectedItems As String

    Public gsProjectSpecifiekeBeperkingen As String
    Public gsLocatieOmschrijving As String
    Public gsBouwgeschiedenis As String
    Public gsAfwijkingen As String
    Public gsOnvolledigOnderzoek As String
    Public gs0Onderzoek As String
    Public gs0OnderzoekAdvies As String
    Public gsAlleRuimtesBezocht As String
    Public gsControleStukken As String
    Public gsControleOverige As String
    Public gsControleOverigeTekst As String
    Public gsMogelijkAanwezigeToepassingen As String
    Public gsEerderOnderzoekUitgevoerd As String
    Public gsAangeleverdeDocumentenKadKaar As String
    Public gsAangeleverdeDocumentenPlattegrond As String
    Public gsAangeleverdeDocumentenRapporages As String
    Public gsAangeleverdeDocumentenFotos As String
    Public gsInterviewBewoners As String
    Public gsInterviewGebruiker As String
    Public gsInterviewAannemers As String
    Public gsInterviewTechnischeDienst As String
    Public gsInterviewOverige As String
    Public gsToekomstigGebruik As String
    Public gsBouwjaar As String
    Public gsProjectTechnischeRuimte As String
    Public gsProjectKelder As String
    Public gsProjectTypeObject As String
    Public gsProjectZolder As String
    Public gsProjectAantalBouwlagen As String
    Public gsVooronderzoekSamenvatting As String
    Public gsOppervlak As String
    Public gsOppervlakBebouwd As String

    Public gsGebruikersVanOnderzochteObject As String
    Public gsKadastraleGegevens As String
    Public gsGebruikersVanOnderzochteObjectAdres As String
    Public gsGebruikersVanOnderzochteObjectPostcode As String
    Public gsGebruikersVanOnderzochteObjectPlaats As String
    Public gsEerderUitgevoerdOnderzoekSamenvatting As String

    Public gsProjectFunctie As String
    Public RUIMTENAAM As String
    Public giNrHoofdgroepAspecten As Integer
    Public gsHoofdgroepAspectenMODE() As String
    Public gsHoofdgroepAspecten() As String
    ''' <summary>
    ''' These four inspector arrays are parallel: index i in each describes the same inspector, and
    ''' giNrInspecteurs counts them.
    ''' </summary>
    Public giNrInspecteurs As Integer
    Public gsInspecteurs() As String
    Public gsInspecteursNummer() As String
    Public gsInspecteursUitDienst() As String
    Public gsInspecteursEmail() As String
    'Apart veld als optie voor aanvullende rubrieken
    Public giAanvullenderubrieken As Integer
    Public gsAanvullendeRubriek() As String
    Public gsAanvullendeRubriekWaarde() As String

    Public gsDirReceived As String
    Public gsDirReceivedArchive As String

    Public giPPCPort As Integer
    Public gsTCPDelResAfterSend As String

    Public gsTCPDelInspAfterSend As String
    Public giFTPPort As Integer
    Public giFTPPortDefault As Integer
    Public gsServerIP As String
    Public gsMyIP As String
    Public gsNickName As String
    Public gbUseTcpClient As Boolean
    ''' <summary>
    ''' A Const of 60; the other communication settings around it are variables filled at runtime.
    ''' </summary>
    Public Const FTPTIMEOUT As Integer = 60
    Public gsDirSend As String
    Public gsDirSendArchive As String
    Public gsFont As String
    Public gsngSize As Single
    Public gvStyle As FontStyle
    Public gbResultCommunication As Boolean
    Public gbResultCommunicationReceived As Boolean
    Public gsCommandLine As String
    Public gsFontLabels As String
    ''' <summary>
    ''' Declared Single despite its prefix, so fractional label sizes are kept.
    ''' </summary>
    Public giFontSizeLabels As Single
    Public giRuimteObjectIndex As Integer
    ''' <summary>
    ''' Unlike the screen objects built with New above, this one is Nothing until assigned.
    ''' </summary>
    Public frmInspectie As Inspectie
    Public giNrDeskresearchRecords As Integer
    Public gsDeskresearchRecords() As String
    Public gsNotitiesAfspraken() As String
    Public giNrNotitiesAfspraken As Integer
    Public giNrUitslBepZBE As Integer
    Public gsUitslBepZBE() As String
    Public gsDisableCommitmentFotos As String
    Public gsOpdrnrOpdrachtgever As String
    Public gsOGEnummer As String
    Public AprInfo As RapportageVariables

    Public giNrItemsAandacht As Integer
    Public gsItemsAandacht() As String
    Public giNrItemsAandachtNiet As Integer
    Public gsItemsAandachtNiet() As String

    ''' <summary>
    ''' A value type, so assigning one TypeItem to another copies both strings.
    ''' </summary>
    Public Structure TypeItem
        Public Omschrijving As String
        Public Type As String
    End Structure
    Public Structure Standaardbronnen
        Public Categorie As String
        Public Omschrijving As String
        Public Data As String
        Public Herkomst As String
    End Structure
    'een eigen formulier (EigenFormulier_*.INI), ingelezen door ReadOwnForms
    Public Structure StandaardFormulier
        Public Volgnummer As Integer
        Public Naam As String
        Public NaamLang As String
        Public NaamFile As String
        Public NEN2991 As String
        Public UniekeCode As String
        Public Categorien As String
        Public OpmaakVraag As Integer
        Public OpmaakAanwezig As Integer
        Public OpmaakLocatie As Integer
        Public OpmaakAntwoord As Integer
        Public OpmaakNaderOnderzoek As Integer
        Public Info1 As Integer
        Public Info2 As Integer
        Public Info3 As Integer
        Public ToonButtonDirectInvullenDefaultAntwoorden As String
        Public LabelVraag As String
        Public lblAanwezig As String
        Public lblVoorkomenIn As String
        Public lblAntwoord As String
        Public lblAanvullendOnderzoek As String
        Public LabelInfo1 As String
        Public LabelInfo2 As String
        Public LabelInfo3 As String
        Public NrDefaultSets As Integer
        Public DefaultSets() As String
        Public DefaultSetsVraagOmVervangenAlIngevulde() As String
        Public nrData As Integer
        Public Data() As String
    End Structure

    ''' <summary>
    ''' Elements of these structure arrays are variables, so gsFormulierData(i).Naam = x changes the
    ''' stored element, whereas changing a local copy taken from the array does not.
    ''' </summary>
    Public lsTypeDeskresearchItems() As TypeItem
    Public liNrTypeDeskresearchItems As Integer
    Public giRuimteAfbeeldingTop As Integer
    Public giNrStandaardbronnen As Integer
    Public gsStandaardbronnen() As Standaardbronnen
    Public IniNodeFormAction As iniFile
    ''' <summary>
    ''' Declared without New, so it is Nothing until created, unlike the dictionaries at the field
    ''' above and near the bottom of the module.
    ''' </summary>
    Public goNodeFormAction As Dictionary(Of String, String)
    Public gsFormulierData() As StandaardFormulier
    Public giNrFormulierData As Integer
    Public giNr16Records As Integer
    Public gs16Records() As String
    Public gsProjectNieuwEigenDatabase As String
    Public giNrEerderUitgevoerdOnderzoek As Integer
    Public gsEerderUitgevoerdOnderzoek() As String
    Public giNr17Records As Integer
    Public gs17Records() As String
    Public giMonsterIndex As Integer

    'gebruikt voor record 46 inlezen
    Public gsRALVORIAGeneral As RALVORIA_General_Functions
    Public gsRALVORIAApplications As RALVORIA_Applications_Functions
    Public gsRALVORIAAsbestos As RALVORIA_Asbestos_Functions
    Public gsRALVORIAPostcodeNLFunctions As RALVORIA_PostcodeNL_Functions
    Public gsRALVORIAGraphicsMarkerPlusGeneral As RALVORIA_GraphicsMarkerPlus_Functions
    ''' <summary>
    ''' Created when the module loads. The other RALVORIA function fields above stay Nothing until
    ''' assigned.
    ''' </summary>
    Public gsRALVORIAAlgemeen As New MelleRia.Algemeen
    Public gsRALVORIAPostcodeNLFunctionsMessage As String = ""
    ''' <summary>
    ''' Starts at 0; the message string beside it starts at "" rather than Nothing.
    ''' </summary>
    Public giRALVORIAGraphicsMarkerPlusGeneralIndex As Integer = 0

    ''' <summary>
    ''' These hold references to objects in use and are Nothing until assigned.
    ''' </summary>
    Public gvFormAanroepTemp As MonstersExtraInfoClass
    Public gvFormAanroepUitslBepTemp As UitsluitingBeperkingAlgemeen 'BEPERKingformulier aanroepen
    Public gvFormCallFormerInvestigationsResultsTemp As EerderUitgevoerdOnderzoekResultaten 'Eerder uitgevoerd onderzoek
    Public gdStartTimerUitwisselmapFotos As DateTime
    Public gsStartTimerUitwisselmapFotosModus As String ' V = vakantie sturing, O = Object sturing
    Public gvFormDeskresearchNotitieTemp As Deskresearchbronnen
    Public IniFileCloud As iniFile
    Public giNrStandaardNamenNieuweBronnen As Integer
    Public gsStandaardNamenNieuweBronnen() As String

    Public gsDetectAanmeldingFlag As String = "0"
    Public gsRemoteAddressActive As String = ""
    ' De activatiecodes die het programma het configuratiescherm van een laboratorium en het
    ' opdrachtscherm van de laboratoriumcommunicatie (IxdeRa) geeft.
    Friend gsActivatieLaboratoriumConfiguratie As String = "LICENSE_KEY_PLACEHOLDER"
    Friend gsActivatieLaboratoriumOpdracht As String = "LABOPDRACHT_LICENSE_KEY_PLACEHOLDER"
    ' De activatiecode die het programma de LAVS-koppeling (BRABEVIO) geeft bij het ophalen
    ' van een LAVS-project.
    Friend gsActivatieLAVSDownload As String = "YOUR_LAVS_LICENSE_KEY"
    ' De activatiecode die het programma de camera (RALVORIA.Camera) geeft bij het maken van een foto.
    Friend gsActivatieCamera As String = "YOUR_CAMERA_ACTIVATION_CODE"
    ''' <summary>
    ''' A counter starting at 0.
    ''' </summary>
    Public giNrTussentijdsOpslaan As Integer = 0
    Public gsVistaSafeLicensePath As String = ""
    Public gsFlagLicentieAanpassen As String = "0"
    Public gsLAVSExportFlag As String = "0"
    Public giStartPositiePanelVakerGebruikt As Integer = 0
    Public gbMeldenOntbrekendeConfiguratieLabo As Boolean = False
    Public gsConfigschermSelecttab As String = ""
    Public gbModusCloud As Boolean = True
    Public gsModusConfigProgramKlaarzettenVoor As String = "1"
    Public gbmnProjectKlaarzettenConfigprogram As Boolean = False
    Public gsLicentieType As String = ""
    Public gsFlagMarker As String = "0"
    Public gsFlagMarkerSub As String = "0"
    Public gsRALVORIAMarkerMonstercode As String = ""
    ''' <summary>
    ''' Defaults to False, so the related behaviour stays off unless something sets it.
    ''' </summary>
    Public gbOntwikkelomgeving As Boolean = False
    Public gsCryptoLicenceMachinecode As String = ""
    Public gsFlagAPEX As String = "0"
    Public gsFlagBarcode As String = "0"
    Public gsFlagReportingLibrary As String = "0"
    ''' <summary>
    ''' Declared Boolean despite its gs prefix.
    ''' </summary>
    Public gsFlagEindcontrole As Boolean = False
    Public gsNameLogFile As String = "Datadump_Velsavia2014.txt"
    Public gsTranslationTable As String = "TaldaTo_Velsavia_Inventarisatie_translation.dat"
    Public gsECDocumentsApproved As String = "1"
    Public gsExecutableName2016 As String = "TaldaTo Velsavia Eindcontrole 2016.exe"
    ''' <summary>
    ''' A VB array declaration gives the upper bound, so (21) makes 22 elements, indexed 0 to 21,
    ''' and (20) makes 21. All elements start as Nothing.
    ''' </summary>
    Public gsShowHideTabsDefault(21) As String
    Public gsShowHideMenusDefault(20) As String
    Public gsShowHideControlsAfrondenDefault(20) As String
    Public gsShowHideControlsProjectgegevensDefault(20) As String
    Public gsShowHideControlsRuimteDefault(10) As String
    Public gsShowHideControlsBronDefault(10) As String
    Public gsShowHideMenuBarcode(10) As String
    Public gsShowHideControlsDeskresearchDefault(10) As String
    Public gsFlagEmailLibrary As String = "0"
    Public gbFlagEigenFormulierenIngelezen As Boolean = False
    Public gsFlagFibrecount As String = "0"
    Public gbVoorbeeld As Boolean = False
    Public gsFlagComplexModule As String = "0"
    ''' <summary>
    ''' Starts at -1, outside any zero-based index, so using it to index an array before it is set
    ''' throws IndexOutOfRangeException.
    ''' </summary>
    Public giInvestigationPlanSelected As Integer = -1
    Public gbComplex As Boolean = False
    ''' <summary>
    ''' Declared String with "1" despite its gb prefix.
    ''' </summary>
    Public gbComplexBasisBronnen As String = "1"
    Public gsExtraVeldenPerAdres As String = ""
    Public gsLastSelectedNode As String = ""
    Public gsShowBronForAddress As String = ""
    Public gsShowBronForAddressSet As String = "0"
    Public gsTypeOfSplash As String = ""
    ''' <summary>
    ''' Both start at -1, the same out-of-range value as giInvestigationPlanSelected.
    ''' </summary>
    Public giComplexMatrixLastRow As Integer = -1
    Public giComplexMatrixLastColumn As Integer = -1
    ''' <summary>
    ''' Created empty at load and keyed by Integer; Add rejects a duplicate key.
    ''' </summary>
    Public goCategorieDict As New Dictionary(Of Integer, String)
    Public giSavedHeigth As Integer = -1
    Public gsResultaatLAVSMelding As String = ""
    Public gsLogPermission As String = "OK"
    Public gsLAVSEndPointProdFromURL As String = ""
    Public gsLAVSEndPointInrFromURL As String = ""
    ''' <summary>
    ''' The explicit Nothing matches the default, so this field behaves like the function-object
    ''' fields above.
    ''' </summary>
    Public gsRALVORIATimewax As RALVORIA_Timewax_Functions = Nothing
    Public gsFlagTimewax As String = "0"
    Public gsFlagMileStones As String = "0"
    Public gbMileStoneOpenFirstTime As Boolean = True
    Public gsFlagNEN2991 As String = "0"
    Public gbMakeXMLWhenSaveASB As Boolean = False
    Public gsProjectNEN2991 As String = "0"
    Public gsLAVSDirectAccepterenUitDatabase As String = "0"
    Public gbAanroepBijAanmakenUitNieuweDatabase As Boolean = False
    Public gsFlagPostcodeNLAPI As String = "0"
    Public gsFlagMarkerPlus As String = "0"
    Public gsFlagQRDownload As String = "0"
    Public gsFlagRisicobeoordelingBRL As String = "0"
    Public gsFlagImportVanBestaandProject As String = "0"
    Public gsFlagUitEmail As String = "0"
    Public gsExecutableName As String = ""
    Public gsExecutableRapportage As String = ""

    ''' <summary>
    ''' These LAVS strings stay Nothing until a project fills them.
    ''' </summary>
    Public gsLAVSZaaknummer As String
    Public gsLAVSDirectAccepteren As String
    Public gsLAVSStatusExport As String
    Public gsLAVSDatumAcceptatie As String
    Public gsLAVSDatumMelding As String
    Public gsLAVSDatumExport As String
    Public gsLAVSDatumoplevering As String
    Public gsLAVSProjectcode As String
    Public gsLAVSActiveringscode As String
    Public gsLAVSEindrapport As String
    Public gsLAVSRecordIDInAPEX As String
    Public gsLAVSOpnemenInComplex As String
    ''' <summary>
    ''' Counter and array pairs like the record sets above: the counter starts at 0 and the array is
    ''' Nothing until sized.
    ''' </summary>
    Public giNr41Records As Integer
    Public gs41Records() As String
    Public giNr62Records As Integer
    Public gs62Records() As String
    Public giNr63Records As Integer
    Public gs63Records() As String
    Public giNr64Records As Integer
    Public gs64Records() As String
    Public gsOpdrachtDestructiefWerkenToegestaan As String
    Public giNrFields2Record As Integer
    Public gsProjectDatabaseSjabloon As String
    Public gsProjectDatabase As String
    Public gsECDateStart As String
    Public gsECDateEnd As String
    Public gsECTimeStart As String
    Public gsECTimeEnd As String
    Public gsECRemediationCompany As String
    Public gsECRemediationCompanyAddress As String
    Public gsECRemediationCompanyTown As String
    Public gsECRemediationCompanyContact As String
    Public gsECRemediationHandbookCode As String
    Public gsECRemediationHandbookRemarks As String
    Public gsECRemediationExplanation As String
    Public gsECDocumentsRemarks As String
    Public gsECRemediationRiskClass As String
    Public gsECRemediationWeather As String
    Public gsECRemediationDTAOnSite As String
    Public gsECRemediationVrijgaveDTA As String
    Public gsECRemediationSloopmeldingAanwezig As String
    Public gsECDecontaminationUnit As String
    Public gsECMarks As String
    Public gsECStorageOfWaste As String
    ''' <summary>
    ''' The CE prefix on these three stands as written beside the EC fields around them.
    ''' </summary>
    Public gsCEOppervlakteInspectiegebied As String
    Public gsCERemediationCompanySC530 As String
    Public gsCEWerkplanInOvereenstemming As String
    Public gsECRemediationWeatherTemperature As String
    Public gsECRemediationSituation As String


    Public gsASBExtension As String
    Public gsModeProjectTypeApex As TypeOfASBProject

    Public gsVooronderzoekVoldoet As String
    Public gsVooronderzoekVoldoetToelichting As String
    Public gsArbeidsmiddelenVoldoet As String
    Public gsArbeidsmiddelenVoldoetToelichting As String
    Public gsConformWerkplan As String
    Public gsConformWerkplanToelichting As String
    Public gsTechnischVerantwoordelijke As String
    Public gsReikwijdteOnderzoekToelichting As String
    Public gsGeschiktheidOnderzoekToelichting As String
    Public gsReikwijdteOmvangInspectie As String
    Public gsReikwijdteOnderzoekNamelijk As String
    ''' <summary>
    ''' giNr79Records counts gs79Records, while gs78Record is a single String.
    ''' </summary>
    Public giNr79Records As Integer
    Public gs79Records() As String
    Public gs78Record As String
    ''' <summary>
    ''' Each count starts at 0, with its array Nothing until sized.
    ''' </summary>
    Public giNrTekeningenProject As Integer
    Public gsTekeningenProject() As String
    Public giNrMileStonesExported As Integer
    Public gsMileStonesExported() As String
    ''' <summary>
    ''' These function-object fields are Nothing until assigned, so a member call on them before
    ''' then throws a NullReferenceException.
    ''' </summary>
    Public gsRALVORIAMilestones As RALVORIA_Milestones_Functions
    Public gsResultSetStatusInTimewax As String
    Public gsOrdernummer As String
    Public gsGCSQRDownload As RALVORIA_QRDownload_Functions
End Module

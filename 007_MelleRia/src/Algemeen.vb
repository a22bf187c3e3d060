' Holds shared settings and text helpers used by the rest of the program. Write-only properties
' copy configuration values (folders, ini objects, fonts, mode flags and four log fields) into
' private fields for other parts of the class to read. The Activation setter sets IsActivated, and
' the sample-type conversions and Maak12Record return "" until it has been set to "Mimer".
' BepaalDigit fills CHIDigit and WrongDigit, which CorrigeerDecimaal then uses, so it must run
' first. Database file names, a Jet connection prefix and Win32 declarations are kept here as
' constants for callers.
Option Strict Off
Option Explicit On
Imports System.Drawing
Partial Public Class Algemeen

    Public gsRALVORIAGeneral As RALVORIA.General.RALVORIA_General_Functions
    ''' <summary>
    ''' Count, factor and product integers for groups 1 to 6, each split into Other and Match A, B
    ''' and C, all starting at zero; the running totals for groups 1–3, 4–6 and overall follow at
    ''' the end.
    ''' </summary>
    Private Group6OtherCount As Integer = 0
    Private Group6OtherFactor As Integer = 0
    Private Group6OtherProduct As Integer = 0
    Private Group6MatchACount As Integer = 0
    Private Group6MatchAFactor As Integer = 0
    Private Group6MatchAProduct As Integer = 0
    Private Group6MatchBCount As Integer = 0
    Private Group6MatchBFactor As Integer = 0
    Private Group6MatchBProduct As Integer = 0
    Private Group6MatchCCount As Integer = 0
    Private Group6MatchCFactor As Integer = 0
    Private Group6MatchCProduct As Integer = 0
    Private Group5OtherCount As Integer = 0
    Private Group5OtherFactor As Integer = 0
    Private Group5OtherProduct As Integer = 0
    Private Group5MatchACount As Integer = 0
    Private Group5MatchAFactor As Integer = 0
    Private Group5MatchAProduct As Integer = 0
    Private Group5MatchBCount As Integer = 0
    Private Group5MatchBFactor As Integer = 0
    Private Group5MatchBProduct As Integer = 0
    Private Group5MatchCCount As Integer = 0
    Private Group5MatchCFactor As Integer = 0
    Private Group5MatchCProduct As Integer = 0
    Private Group4OtherCount As Integer = 0
    Private Group4OtherFactor As Integer = 0
    Private Group4OtherProduct As Integer = 0
    Private Group4MatchACount As Integer = 0
    Private Group4MatchAFactor As Integer = 0
    Private Group4MatchAProduct As Integer = 0
    Private Group4MatchBCount As Integer = 0
    Private Group4MatchBFactor As Integer = 0
    Private Group4MatchBProduct As Integer = 0
    Private Group4MatchCCount As Integer = 0
    Private Group4MatchCFactor As Integer = 0
    Private Group4MatchCProduct As Integer = 0
    Private Group3OtherCount As Integer = 0
    Private Group3OtherFactor As Integer = 0
    Private Group3OtherProduct As Integer = 0
    Private Group3MatchACount As Integer = 0
    Private Group3MatchAFactor As Integer = 0
    Private Group3MatchAProduct As Integer = 0
    Private Group3MatchBCount As Integer = 0
    Private Group3MatchBFactor As Integer = 0
    Private Group3MatchBProduct As Integer = 0
    Private Group3MatchCCount As Integer = 0
    Private Group3MatchCFactor As Integer = 0
    Private Group3MatchCProduct As Integer = 0
    Private Group2OtherCount As Integer = 0
    Private Group2OtherFactor As Integer = 0
    Private Group2OtherProduct As Integer = 0
    Private Group2MatchACount As Integer = 0
    Private Group2MatchAFactor As Integer = 0
    Private Group2MatchAProduct As Integer = 0
    Private Group2MatchBCount As Integer = 0
    Private Group2MatchBFactor As Integer = 0
    Private Group2MatchBProduct As Integer = 0
    Private Group2MatchCCount As Integer = 0
    Private Group2MatchCFactor As Integer = 0
    Private Group2MatchCProduct As Integer = 0
    Private Group1OtherCount As Integer = 0
    Private Group1OtherFactor As Integer = 0
    Private Group1OtherProduct As Integer = 0
    Private Group1MatchACount As Integer = 0
    Private Group1MatchAFactor As Integer = 0
    Private Group1MatchAProduct As Integer = 0
    Private Group1MatchBCount As Integer = 0
    Private Group1MatchBFactor As Integer = 0
    Private Group1MatchBProduct As Integer = 0
    Private Group1MatchCCount As Integer = 0
    Private Group1MatchCFactor As Integer = 0
    Private Group1MatchCProduct As Integer = 0
    Private Groups4To6ProductTotal As Integer = 0
    Private Groups1To3ProductTotal As Integer = 0
    Private ProductTotal As Integer = 0
    Private Groups4To6CountTotal As Integer = 0
    Private Groups1To3CountTotal As Integer = 0
    Private CountTotal As Integer = 0
    Private AssessmentMethod As Integer = 0

    ''' <summary>
    ''' Values for the shell folder calls declared below: HRESULT results, CSIDL folder ids, the
    ''' flag that asks for the folder to be created, and the Windows MAX_PATH length for path
    ''' buffers.
    ''' </summary>
    Public Const S_OK As Short = 0
    Public Const S_FALSE As Short = 1
    Public Const E_INVALIDARG As Integer = -2147024809
    Public Const CSIDL_LOCAL_APPDATA As Integer = 28
    Public Const CSIDL_FLAG_CREATE As Integer = 32768
    Public Const CSIDL_COMMON_APPDATA As Integer = 35
    Public Const SHGFP_TYPE_CURRENT As Short = 0
    Public Const SHGFP_TYPE_DEFAULT As Short = 1
    Public Const MAX_PATH As Short = 260

    ''' <summary>
    ''' The older file name is the base name plus DB_FileName_Version_Prefix, a number and
    ''' DB_Extension, so a versioned name can be built from these constants.
    ''' </summary>
    Public Const DB_Name As String = "Blootstellingsregistratie.mdb"
    Public Const DB_Name_Template As String = "Blootstellingsregistratie sjabloon.mdb"
    Public Const DB_Name_OLD As String = "Blootstellingsregistratie_V1.mdb"
    ''' <summary>
    ''' Ends with "Data Source=", so callers append the full path of the .mdb file to get a usable
    ''' Jet connection string.
    ''' </summary>
    Public Const DB_Connection_String As String = "Provider=Microsoft.Jet.OLEDB.4.0; User ID=Admin; Data Source="
    Public Const DB_Error_Opening As String = "De database voor de registratie van de Blootstellingsrisicos is niet te openen (1). Mogelijk is deze onjuist van formaat. Reden voor dit probleem:"
    Public Const DB_Meta_Data_Table_Name As String = "MetaData"
    Public Const DB_Registratie_Table_Name As String = "Registratie"
    Public Const DB_Version As String = "2.0"
    Public Const DB_Version_Column_Name As String = "DB_Version"
    Public Const DB_Extension As String = ".mdb"
    Public Const DB_FileName_Version_Prefix As String = "_V"

    Private Const MeasureValueColumn As String = "MeasureValue"
    Private Const FilterSectionName As String = "Filter"
    Public Const ALGEMEEN_INI_FILE_NAME_ANALYSE_FILTER = "BlootstellingAnalyseFilter.ini"
    Public Const ALGEMEEN_INI_FILE_ANALYSE_EXCLUSIONS_SECTION_NAME = "AnalyseNameToExclude"


    ''' <summary>
    ''' These arrays stay Nothing until something assigns them; only InspectionEntries is created
    ''' with the instance.
    ''' </summary>
    Private AnalyseProjects() As DefAnalyseprojecten1
    Private AnalyseMonsters() As DefAnalysemonsters1
    Private AnalyseResults() As DefAnalyseResultaten1
    Private AnalyseNames() As String
    Public lsAnalyseExclusions() As String
    Private InspectionEntries As New Collection
    Private IsActivated As Boolean = False
    Private AppTitle As String = "" 'Naam file of software b.v. RALVORIA.exe
    Private IniPathPrefix As String
    Private _configDir As String
    Private _proIniFile As RALVORIA.General.iniFile
    Private _showHideIniFile As RALVORIA.General.iniFile
    Private _isWerkvoorbereiding As Boolean
    Private _defaultFont As Font
    Private _applyFonts As Boolean
    Private _checkboxesOptionsFont As Font
    Private LogUserName As String
    Private LogPassword As String
    Private LogDatabaseName As String
    Private LogSourceName As String
    ''' <summary>
    ''' Starts as "Mimer" on its own; only the FibrecountMode setter changes it, and the Activation
    ''' setter does not read or write it.
    ''' </summary>
    Private _fibrecountModeValue As String = "Mimer" 'FibrecountMode = "Mimer" OF FibrecountMode = "SWAS"

    Public lsBackcolorVerplichtWerkvoorbereiding As String
    Public lsBackcolorVerplichtInventarisatie As String
    Public lsBackcolorVerplichtRapportage As String
    ''' <summary>
    ''' Several of these public strings start out holding their own field name; the others stay
    ''' Nothing until a caller fills them.
    ''' </summary>
    Public gsValidateHard As String = "gsValidateHard"
    Public lsMeldingsformulierProjectcode As String
    Public lsMeldingsformulierOrdernummer As String
    Public lsMeldingsformulierDIAAantalIpvNamen As String
    Public lsShowMeldingFormulierNaLAVSMelding As String = "lsShowMeldingFormulierNaLAVSMelding"
    ''' <summary>
    ''' Captions for the sample types; TypeMonsterCodeToTekst and TypeMonsterTekstToCode read the
    ''' HechtgebondenMateriaal, HechtgebondenLucht, HechtgebondenKleef and MethodeBepalen fields, so
    ''' callers must set those four before either conversion runs.
    ''' </summary>
    Public lsBlootstellingHechtgebondenMateriaal As String
    Public lsBlootstellingHechtgebondenLucht As String
    Public lsBlootstellingHechtgebondenKleef As String
    Public lsBlootstellingHechtgebondenVeeg As String
    Public lsBlootstellingNietHechtgebondenMateriaal As String
    Public lsBlootstellingNietHechtgebondenLucht As String
    Public lsBlootstellingNietHechtgebondenKleef As String
    Public lsBlootstellingNietHechtgebondenVeeg As String
    Public lsBlootstellingOnbekendMateriaal As String
    Public lsBlootstellingOnbekendLucht As String
    Public lsBlootstellingOnbekendKleef As String
    Public lsBlootstellingOnbekendVeeg As String
    Public lsBlootstellingMethodeBepalen As String
    Public lsProjectCodeLong As String = "lsProjectCodeLong"
    Public liRuimtenaamLengte As Integer = 50

    Public ldKritischeGrensDiskRuimte As Double = 1 '1 Gb

    ''' <summary>
    ''' Filled by BepaalDigit: CHIDigit is the decimal sign to keep and WrongDigit is the one
    ''' CorrigeerDecimaal replaces.
    ''' </summary>
    Public CHIDigit As String
    Public WrongDigit As String
    Public liThumbSize As Integer = 200
    Public lsBOnderzoekAdviesSetYesOptionAuto As String = "lsBOnderzoekAdviesSetYesOptionAuto"
    Public lsBonderzoekAdviesDisable0OptionSetting As String = "lsBonderzoekAdviesDisable0OptionSetting"
    Public liComplexOverzichtCodeLengte As Integer = 15

    ''' <summary>
    ''' ANSI entry point; the three sizes come back through the ByRef Long (64-bit) arguments, and
    ''' the Boolean result is false when the call fails.
    ''' </summary>
    Public Declare Function GetDiskFreeSpaceEx Lib "kernel32" Alias "GetDiskFreeSpaceExA" (ByVal lpDirectoryName As String, ByRef lpFreeBytesAvailableToCaller As Long, ByRef lpTotalNumberOfBytes As Long, ByRef lpTotalNumberOfFreeBytes As Long) As Boolean
    ''' <summary>
    ''' As with the Win32 function, pszPath must be a buffer of at least MAX_PATH characters made by
    ''' the caller, and the folder path is written into it.
    ''' </summary>
    Public Declare Function SHGetFolderPath Lib "shfolder" Alias "SHGetFolderPathA" (ByVal hwndOwner As Integer, ByVal nFolder As Integer, ByVal hToken As Integer, ByVal dwFlags As Integer, ByVal pszPath As String) As Integer
    ''' <summary>
    ''' Ends the process right away, without the normal .NET shutdown steps such as Finally blocks.
    ''' </summary>
    Public Declare Sub ExitProcess Lib "kernel32" (ByVal uExitCode As Integer)
    ''' <summary>
    ''' Returns nonzero when the path is a network path.
    ''' </summary>
    Public Declare Function PathIsNetworkPath Lib "shlwapi.dll" Alias "PathIsNetworkPathA" (ByVal pszPath As String) As Integer
    Public Declare Sub actmanproc Lib "ACTMAN.DLL" (ByVal LpString As String)


    ''' <summary>
    ''' Only the exact, case-sensitive value "Mimer" enables the conversion and record functions.
    ''' Any other value disables them, so they return "". The helper object is rebuilt on every set.
    ''' A failing constructor is ignored, which leaves gsRALVORIAGeneral as it was.
    ''' </summary>
    Public WriteOnly Property Activation() As String
        Set(ByVal Value As String)
            If Value = "Mimer" Then
                IsActivated = True
            Else
                IsActivated = False
            End If

            ' Errors are ignored only around the constructor; if it throws, IsActivated is already
            ' set and the old helper object stays in place.
            On Error Resume Next

            Dim mres As Boolean
            gsRALVORIAGeneral = New RALVORIA.General.RALVORIA_General_Functions("Oasis", mres)
            On Error GoTo 0
        End Set
    End Property
    ''' <summary>
    ''' Stored in AppTitle; the existing comment there gives an executable name as an example.
    ''' </summary>
    Public WriteOnly Property SoftwareNaam() As String
        Set(ByVal Value As String)
            AppTitle = Value
        End Set
    End Property

    Public WriteOnly Property DirConfigCentraal() As String
        Set(ByVal Value As String)
            IniPathPrefix = Value
        End Set
    End Property

    Public WriteOnly Property DirConfig() As String
        Set(ByVal Value As String)
            _configDir = Value
        End Set
    End Property

    ''' <summary>
    ''' The value is kept in _proIniFile, while ShowHideIni below fills _showHideIniFile.
    ''' </summary>
    Public WriteOnly Property ShowHideRapportageIni() As RALVORIA.General.iniFile
        Set(ByVal Value As RALVORIA.General.iniFile)
            _proIniFile = Value
        End Set
    End Property

    Public WriteOnly Property ShowHideIni() As RALVORIA.General.iniFile
        Set(ByVal Value As RALVORIA.General.iniFile)
            _showHideIniFile = Value
        End Set
    End Property


    Public WriteOnly Property ModusWerkvoorbereiding() As Boolean
        Set(ByVal Value As Boolean)
            _isWerkvoorbereiding = Value
        End Set
    End Property

    Public WriteOnly Property FontInventarisatie() As Font
        Set(ByVal Value As Font)
            _defaultFont = Value
        End Set
    End Property

    Public WriteOnly Property SetFontInventarisatie() As Boolean
        Set(ByVal Value As Boolean)
            _applyFonts = Value
        End Set
    End Property

    Public WriteOnly Property FontInventarisatieCheckboxesOptions() As Font
        Set(ByVal Value As Font)
            _checkboxesOptionsFont = Value
        End Set
    End Property

    ''' <summary>
    ''' These four setters store into LogUserName, LogPassword, LogDatabaseName and LogSourceName in
    ''' that order, whatever the property name says.
    ''' </summary>
    Public WriteOnly Property ProductVersion() As String
        Set(ByVal Value As String)
            LogUserName = Value
        End Set
    End Property

    Public WriteOnly Property SerialNumber() As String
        Set(ByVal Value As String)
            LogPassword = Value
        End Set
    End Property

    Public WriteOnly Property Company() As String
        Set(ByVal Value As String)
            LogDatabaseName = Value
        End Set
    End Property

    Public WriteOnly Property RALVORIABedrijfID() As String
        Set(ByVal Value As String)
            LogSourceName = Value
        End Set
    End Property

    ''' <summary>
    ''' Any string is accepted as it is; nothing checks it against "Mimer" or "SWAS".
    ''' </summary>
    Public WriteOnly Property FibrecountMode() As String
        Set(ByVal Value As String)
            'FibrecountMode = "Mimer" OF FibrecountMode = "SWAS" tegenwoordig
            _fibrecountModeValue = Value
        End Set
    End Property


    ''' <summary>
    ''' Replaces only the first WrongDigit with CHIDigit. With WrongDigit "," and CHIDigit ".",
    ''' "12,5" gives position 3, so "12" &amp; "." &amp; "5" = "12.5"; "1,2,3" becomes "1.2,3". It
    ''' depends on BepaalDigit having filled both digits.
    ''' </summary>
    Public Function CorrigeerDecimaal(ByVal lsTemp As String) As String
        Dim liPosTeken As Integer = 0

        ' If InStr raises, liPosTeken stays 0 and the text is returned unchanged.
        On Error Resume Next
        liPosTeken = InStr(lsTemp, WrongDigit)
        On Error GoTo 0

        If liPosTeken > 0 Then
            CorrigeerDecimaal = Mid(lsTemp, 1, liPosTeken - 1) & CHIDigit
            ' When the separator is the last character, as in "12,", there is no tail to append
            ' and the result ends with CHIDigit: "12.".
            If liPosTeken < Len(lsTemp) Then
                CorrigeerDecimaal = CorrigeerDecimaal & Mid(lsTemp, liPosTeken + 1)
            End If
        Else
            CorrigeerDecimaal = lsTemp
        End If
    End Function

    Public Sub BepaalDigit()
        ' Parsing and ToString both use the current culture, so the text that comes back shows how
        ' this machine writes the number.
        Dim lsTemp As String = Convert.ToDouble("1100.5").ToString
        Dim liPosSep As String

        liPosSep = CStr(InStr(lsTemp, ","))


        ' The position is held as text and converted back for the test. For "1100,5", InStr gives
        ' 6, so "." is kept and "," is replaced; for "1100.5", InStr gives 0 and the pair is
        ' reversed.
        If CDbl(liPosSep) > 0 Then
            CHIDigit = "."
            WrongDigit = ","
        Else
            CHIDigit = ","
            WrongDigit = "."
        End If
    End Sub

    ''' <summary>
    ''' Maps a one-letter sample code to its caption; the match is case-sensitive, and any other
    ''' code gives "ONBEKEND".
    ''' </summary>
    Public Function TypeMonsterCodeToTekst(ByVal lsType As String) As String

        Dim lsProjectCode As String

        If IsActivated <> True Then
            TypeMonsterCodeToTekst = ""
            Exit Function
        End If


        lsProjectCode = ""
        ' Splits off a bracketed project code: "M(P123)" leaves lsType "M" and lsProjectCode
        ' "P123", with every ")" removed from the tail.
        If lsType.IndexOf("(") > -1 Then
            lsProjectCode = lsType.Substring(lsType.IndexOf("(") + 1).Replace(")", "")
            lsType = lsType.Substring(0, lsType.IndexOf("("))
        End If


        Select Case lsType
            Case "S"
                lsType = lsBlootstellingHechtgebondenMateriaal
            Case "B"
                lsType = lsBlootstellingHechtgebondenLucht
            Case "H"
                lsType = lsBlootstellingHechtgebondenKleef
            Case "M"
                lsType = lsBlootstellingMethodeBepalen
                ' Only the "M" code keeps the project code, giving the caption followed by "
                ' [P123]"; for "S(X)" the part in brackets is dropped.
                If lsProjectCode <> "" Then lsType &= " [" & lsProjectCode & "]"
            Case Else
                lsType = "ONBEKEND"
        End Select

        TypeMonsterCodeToTekst = lsType

    End Function

    ''' <summary>
    ''' Reverse of TypeMonsterCodeToTekst, compared without regard to case. If two captions are
    ''' equal, the earlier Case wins, in the order S, B, H, M.
    ''' </summary>
    Public Function TypeMonsterTekstToCode(ByVal lsType As String) As String

        If IsActivated <> True Then
            TypeMonsterTekstToCode = ""
            Exit Function
        End If

        Select Case lsType.ToLower
            Case lsBlootstellingHechtgebondenMateriaal.ToLower
                lsType = "S"
            Case lsBlootstellingHechtgebondenLucht.ToLower
                lsType = "B"
            Case lsBlootstellingHechtgebondenKleef.ToLower
                lsType = "H"
            ' A caption with a " [code]" suffix added by TypeMonsterCodeToTekst matches no Case
            ' and comes back as "ONBEKEND".
            Case lsBlootstellingMethodeBepalen.ToLower
                lsType = "M"
            Case Else
                lsType = "ONBEKEND"
        End Select

        TypeMonsterTekstToCode = lsType

    End Function

    ''' <summary>
    ''' Turns a pipe list into readable text. "|a|b|c|" loses its outer pipes to become "a|b|c",
    ''' then the last pipe becomes " en ", giving "a|b en c"; earlier pipes stay.
    ''' </summary>
    Public Function OpmaakPipe(ByVal lsTekst As String, Optional ByRef lbMeervoud As Boolean = False) As String
        If lsTekst.StartsWith("|") Then lsTekst = lsTekst.Substring(1) 'Pipe aan het begin verwijderen
        If lsTekst.EndsWith("|") Then lsTekst = lsTekst.Substring(0, lsTekst.Length - 1) 'Pipe aan het eind verwijderen

        If lsTekst.LastIndexOf("|") > -1 Then
            lsTekst = lsTekst.Substring(0, lsTekst.LastIndexOf("|")) & " en " & lsTekst.Substring(lsTekst.LastIndexOf("|") + 1)
            ' Set only to True, never back to False, so a caller that passes True gets True back
            ' even for a single item.
            lbMeervoud = True
        End If

        ' Every comma gets a space after it: "x,y" becomes "x, y".
        lsTekst = lsTekst.Replace(",", ", ")
        OpmaakPipe = lsTekst

    End Function

    ''' <summary>
    ''' Without Option Strict the result is typed Object. The record is "12|" and its five fields,
    ''' each ending with "|": the readers take the title, date, document, remark and save date from
    ''' fields 2 to 6 (Deskresearchbronnen.4.vb, ShowHide.6.vb). Only the document is trimmed.
    ''' </summary>
    Public Function Maak12Record(ByVal lsTitel As String, ByVal lsDatum As String, ByVal lsDocument As String, ByVal lsOpmerking As String, ByVal lsDatumOpslag As String)

        Dim lsTempRecord As String

        ' When not activated the caller gets "", so readers have no fields to split.
        If IsActivated <> True Then
            Maak12Record = ""
            Exit Function
        End If

        ' For ("A", "B", " c ", "D", "E") the record is "12|A|B|c|D|E|". A "|" inside any argument
        ' adds a field and moves the later ones along for readers that split on it.
        lsTempRecord = "12|"
        lsTempRecord = lsTempRecord & lsTitel & "|" 'Titel

        lsTempRecord = lsTempRecord & lsDatum & "|" 'Datum

        lsTempRecord = lsTempRecord & lsDocument.Trim & "|" 'Document

        lsTempRecord = lsTempRecord & lsOpmerking & "|" 'Opmerking

        lsTempRecord = lsTempRecord & lsDatumOpslag & "|" 'Datum opslag

        Maak12Record = lsTempRecord

    End Function




End Class

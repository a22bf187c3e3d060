Imports System.IO

''' <summary>
''' The asbestos functions of the program: investigation plans, location addresses, folder-name
''' codes, the BRL risk class, complex addresses, project drawings and de-archiving.
''' </summary>
Public Class RALVORIA_Asbestos_Functions

    Private Const ActivationCodeAsbestos As String = "RALVORIA-ASBESTOS-5K8W-Q2T7-N4R9"

    Private mbActivated As Boolean
    Private msDirConfigCentral As String = ""
    Private msDirConfig As String = ""
    Private msLogFile As String = ""
    Private miNietReagerenOpzetChangeIndex As Integer = -1

    Public Structure InvestigationPlan
        Public UniqueID As String
        Public Type As String
        Public Description As String
        Public ShortDescription As String
        Public Overview As String
        Public Pre2017 As String
        Public NEN2991 As String
        Public ShowHide As String
        Public ShowHideRapportage As String
        Public TranslationINV As String
        Public TranslationRAP As String
        Public TranslationRAPMOD As String
        Public ReikwijdteFile As String
        Public AanleidingFile As String
        Public TypeVelsaviaFile As String
        Public SoortVelsaviaFile As String
        Public OppervlakteStructuurFile As String
        Public OppervlakteConditieFile As String
        Public ShowDocumentAtProjectStartup As String
        Public ShowFormAtProjectStartup As String
        Public NrOwnForms As Integer
        ''' <summary>1-based, element 0 unused.</summary>
        Public OwnForms() As String
    End Structure

    ''' <summary>What GetLocationAddress returns: the street line or the place.</summary>
    Public Enum GetLocationAddress_Return
        Street = 0
        Place = 4
    End Enum

    Public Enum ResultCode_General
        Succes = 0
        Succes_Message = 1
        Failed = 2
    End Enum

    Public Structure ResultStructure_General
        Public Code As ResultCode_General
        Public Message As String
    End Structure

    Public Structure EditComplexAddresses_ErrorStructure
        Public Code As Integer
        Public Message As String
    End Structure

    Public Property SoftwareName As String = ""
    Public Property DirTabTipKeyboard As String = ""
    Public Property ShowKeyboardDynamically As String = "0"
    Public Property ShowTranslationNumbers As String = ""
    Public Property ProgramFolder As String = ""
    Public Property FlagNEN2991 As String = "0"
    Public Property DirProject As String = ""
    Public Property ProjectNaam As String = ""
    Public Property Icon As Icon
    Public Property DirUitwisselmapFotos As String = ""
    Public Property ButtonFotosNietTonen As String = "0"
    Public Property ModusVoorbereiding As Boolean
    Public Property SetAlternativeFontInventarisatie As Boolean
    Public Property FontInventarisatieTreeview As Font
    Public Property FontInventarisatie As Font
    Public Property FontInventarisatieCheckboxesOptions As Font
    ''' <summary>The program's general settings object (display texts with or without code).</summary>
    Public Property RALVORIAAlgemeen As Object
    Public Property IniFileVelsavia As RALVORIA.General.iniFile
    Public Property IniFileShowHide As RALVORIA.General.iniFile
    Public Property FlagMarker As String = "0"

    ''' <summary>
    ''' The activation code is compared with this library's own code; ResultActivation tells
    ''' whether it matched. The folders end with a path separator. The caller sets the log file
    ''' through LogFile.
    ''' </summary>
    Public Sub New(ByVal ActivationCode As String, ByRef ResultActivation As Boolean, ByVal DirConfigCentral As String, Optional ByVal DirConfig As String = "", Optional ByVal NameLogFile As String = "", Optional ByVal MakeDataDump As Boolean = False)
        MyBase.New()
        mbActivated = False
        ResultActivation = False
        If ActivationCode = ActivationCodeAsbestos Then
            mbActivated = True
            ResultActivation = True
        End If
        msDirConfigCentral = If(DirConfigCentral, "")
        msDirConfig = If(DirConfig, "")
        If msDirConfig = "" Then msDirConfig = msDirConfigCentral
    End Sub

    ''' <summary>
    ''' Only a path that can be opened for appending is kept; any other turns logging off.
    ''' </summary>
    Public WriteOnly Property LogFile As String
        Set(ByVal value As String)
            msLogFile = ""
            If String.IsNullOrEmpty(value) Then Exit Property
            Try
                File.AppendAllText(value, Now.ToString & ";Log Started" & vbCrLf)
                msLogFile = value
            Catch ex As Exception
            End Try
        End Set
    End Property

    Friend Sub ToLog(ByVal Text As String)
        If msLogFile = "" Then Exit Sub
        Try
            File.AppendAllText(msLogFile, Now.ToString & ";" & Text & vbCrLf)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The plan index that SetInvestigationPlanToCombobox put in the combo outside "CHANGEOPTION"
    ''' mode, so the combo's change handler draws a new project number. It is handed out once and
    ''' is -1 afterwards.
    ''' </summary>
    Public ReadOnly Property NietReagerenOpzetChangeIndex As Integer
        Get
            Dim liIndex As Integer = miNietReagerenOpzetChangeIndex
            miNietReagerenOpzetChangeIndex = -1
            Return liIndex
        End Get
    End Property

    ''' <summary>
    ''' A config file as the program finds it: the local config folder first, then the central one.
    ''' </summary>
    Friend Function ConfigFile(ByVal FileName As String) As String
        If File.Exists(msDirConfig & FileName) Then Return msDirConfig & FileName
        Return msDirConfigCentral & FileName
    End Function

    ''' <summary>
    ''' The plan's own file when it names one that exists in the central folder, else the default.
    ''' </summary>
    Friend Function PlanFile(ByVal PlanFileName As String, ByVal DefaultFileName As String) As String
        If Not String.IsNullOrEmpty(PlanFileName) AndAlso File.Exists(msDirConfigCentral & PlanFileName) Then Return msDirConfigCentral & PlanFileName
        Return ConfigFile(DefaultFileName)
    End Function

    ''' <summary>Lines of a config list file; a missing file gives none.</summary>
    Friend Shared Function ReadLines(ByVal FileName As String) As List(Of String)
        Dim lsLines As New List(Of String)
        If File.Exists(FileName) Then
            For Each lsLine As String In File.ReadAllLines(FileName, System.Text.Encoding.Default)
                If lsLine.Trim <> "" Then lsLines.Add(lsLine)
            Next
        End If
        Return lsLines
    End Function

    ''' <summary>1-based field of a "|"-separated record; a missing field gives "".</summary>
    Friend Shared Function GetField(ByVal Record As String, ByVal Field As Integer) As String
        If String.IsNullOrEmpty(Record) OrElse Field < 1 Then Return ""
        Dim lsFields() As String = Record.Split("|"c)
        If Field > lsFields.Length Then Return ""
        Return lsFields(Field - 1).Trim
    End Function

End Class

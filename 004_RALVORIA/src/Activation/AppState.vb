Imports System.IO

Namespace Activation
''' <summary>
''' State shared by the library: activation, log file, software name, the translation-number
''' setting, and the open splash forms.
''' </summary>
Friend Module AppState
    Public DataFieldReader As RALVORIA.General.RALVORIA_General_Functions
    Public LogFilePath As String = ""
    Public IsActivated As Boolean = False
    Public SoftwareName As String = ""
    Public TranslationNumbersSetting As String = "0"
    Public SkipWebServiceCheck As Boolean = False
    Public EnableWebLogging As Boolean = False
    Public CurrentSplashForm As Global.App.Splash.SplashForm
    Public CurrentBadgeSplash As Global.Splash.SplashScreen
    ''' <summary>
    ''' The library's message texts by number. Their wording is not in the project, so each slot
    ''' stays empty and SetText shows it as "" (or as its number when numbers are switched on).
    ''' </summary>
    Public DefaultTexts(63) As String
    Public MessageTexts(63) As String

    Public ReadOnly Property LogFile As String
        Get
            Return LogFilePath
        End Get
    End Property

    Public ReadOnly Property ActivationOK As Boolean
        Get
            Return IsActivated
        End Get
    End Property

    ''' <summary>
    ''' SetText's third argument: the translation-number switch set through ShowTranslationNumbers.
    ''' </summary>
    Public ReadOnly Property CurrentLanguage As String
        Get
            Return TranslationNumbersSetting
        End Get
    End Property

    Public ReadOnly Property LanguageCode As String
        Get
            Return TranslationNumbersSetting
        End Get
    End Property

    Public ReadOnly Property AppTitle As String
        Get
            Return SoftwareName
        End Get
    End Property

    Public ReadOnly Property MessageTitle As String
        Get
            Return SoftwareName
        End Get
    End Property

    ''' <summary>
    ''' The company as it goes into a web address: Nothing gives "", other text is escaped.
    ''' </summary>
    Public Function RALVORIACompanyName(ByVal Company As String) As String
        If IsNothing(Company) Then Return ""
        Return Uri.EscapeDataString(Company.Trim)
    End Function

    Public Function GetDataField(ByVal Field As String, ByVal Row As DataRow) As String
        Return DataFieldReader.GetDataField(Field, Row)
    End Function

    ''' <summary>
    ''' True when the central configuration folder is given and exists.
    ''' </summary>
    Public Function InitializeCentralConfig(ByVal ConfigCentralFolder As String) As Boolean
        Return Not IsNothing(ConfigCentralFolder) AndAlso ConfigCentralFolder.Trim <> "" AndAlso Directory.Exists(ConfigCentralFolder)
    End Function
End Module
End Namespace

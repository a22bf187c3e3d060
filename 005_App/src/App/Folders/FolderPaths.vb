' Shared module state: a declaration of the Windows shell folder-path function with its folder IDs
' and flags, plus public fields that hold resolved folder paths, name and value lists, and
' settings.
Namespace App.Folders
Partial Module FolderPaths
    Public PendingStatus As String
    ''' <summary>
    ''' Callers must pass a path string already sized to MaxPathLength characters, because the
    ''' function writes the result into it; it returns an HRESULT, zero on success.
    ''' </summary>
    Public Declare Function SHGetFolderPathA Lib "shfolder" Alias "SHGetFolderPathA" (ByVal hwndOwner As Integer, ByVal folder As Integer, ByVal token As Integer, ByVal flags As Integer, ByVal path As String) As Integer
    Public Const NoneFlag As Short = 0
    Public Const OneFlag As Short = 1
    Public Const InvalidArgumentHResult As Integer = -2147024809
    Public Const LocalAppDataFolder As Integer = 28
    ''' <summary>
    ''' This is 0x8000, meant to be combined with a folder ID using Or.
    ''' </summary>
    Public Const CreateFolderFlag As Integer = 32768
    Public Const CommonAppDataFolder As Integer = 35
    Public Const DefaultFlags As Short = 0
    Public Const ReservedFlag As Short = 1
    Public Const MaxPathLength As Short = 260
    Public LocalAppDataPath As String
    Public CommonAppDataPath As String
    Public ResourceText As String = ""
    Public FolderNameCount As Short
    Public FolderNames() As String
    Public ItemCount As Short
    Public ValueList() As String
    Public InstallPath As String
    Public SettingsFileName As String
    Public IsEnabled As Boolean
    Public ConfigDir As String
    Public IsReady As Boolean = False
End Module
End Namespace

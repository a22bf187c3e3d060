Imports System.IO
Imports System.Windows.Forms

Namespace RALVORIA.Applications
''' <summary>
''' Milestones of a project: checks MileStones.ini in the central configuration folder, hands an
''' exported milestone file to the receiver (the folders of its section Receiver) and keeps the
''' list of milestones sent, as the project file's 55-records
''' ("55|date|status|status code|file|destination files|confirmation|Timewax status|mode|").
''' </summary>
Public Class RALVORIA_Milestones_Functions
    Private mbActivated As Boolean
    Private msConfigCentralFolder As String

    Public Property SoftwareName As String = ""
    Public Property DirTabTipKeyboard As String = ""
    Public Property ShowKeyboardDynamically As String = "0"
    Public Property ShowTranslationNumbers As String = "0"
    Public Property ProgramFolder As String = ""
    ''' <summary>
    ''' The list of milestones sent takes this font when SetAlternativeFont is True.
    ''' </summary>
    Public Property FontInventarisatieGrid As Font
    Public Property SetAlternativeFont As Boolean

    Public Sub New(ByVal ActivationCode As String, ByRef ResultActivation As Boolean, ByVal ConfigCentralFolder As String)
        MyBase.New()
        mbActivated = (ActivationCode = "LogicNPSFGV4d5ft6yu78io05454dfghrad")
        ResultActivation = mbActivated
        msConfigCentralFolder = ConfigCentralFolder
    End Sub

    Private ReadOnly Property IniFileName As String
        Get
            Return msConfigCentralFolder & "MileStones.ini"
        End Get
    End Property

    ''' <summary>
    ''' True when MileStones.ini exists, its SubMenu1 has a name, status and status code, and its
    ''' section Receiver names at least one existing folder (Folder1, Folder2, ...).
    ''' </summary>
    Public Function ValidateIniFile() As Boolean
        If Not mbActivated OrElse Not File.Exists(IniFileName) Then Return False
        Dim lIni As New RALVORIA.General.iniFile(IniFileName)
        If lIni.GetString("SubMenu1", "Name", "") = "" OrElse lIni.GetString("SubMenu1", "Status", "") = "" OrElse lIni.GetString("SubMenu1", "StatusCode", "") = "" Then Return False
        Dim lsFolders() As String = ReceiverFolders(lIni)
        If lsFolders.Length = 0 Then Return False
        For Each lsFolder As String In lsFolders
            If Not Directory.Exists(lsFolder) Then Return False
        Next
        Return True
    End Function

    Private Function ReceiverFolders(ByVal Ini As RALVORIA.General.iniFile) As String()
        Dim lFolders As New List(Of String)
        Do
            Dim lsFolder As String = Ini.GetString("Receiver", "Folder" & (lFolders.Count + 1).ToString, "")
            If lsFolder = "" Then Exit Do
            lFolders.Add(lsFolder)
        Loop
        Return lFolders.ToArray
    End Function

    ''' <summary>
    ''' Copies the exported file into every receiver folder. The destinations and the time of
    ''' sending go into StatusInfo, with StatusMessage Verzonden; each failure adds a line to
    ''' ErrorMessage (ErrorInt counts them) and leaves NietVerzonden.
    ''' </summary>
    Public Function SentDataMileStoneToReceiver(ByRef ErrorInt As Integer, ByRef ErrorMessage() As String, ByVal OutputFile As String, ByRef StatusInfo As RALVORIA_Applications_Functions.APEXExportStatusInfo) As Boolean
        If Not mbActivated Then Return False
        Dim lDestinations As New List(Of String)
        Dim lsFolders() As String = {}
        If File.Exists(IniFileName) Then lsFolders = ReceiverFolders(New RALVORIA.General.iniFile(IniFileName))
        If lsFolders.Length = 0 Then AddError(ErrorInt, ErrorMessage, "No receiver folder in " & IniFileName)
        For Each lsFolder As String In lsFolders
            Try
                Dim lsTarget As String = Path.Combine(lsFolder, Path.GetFileName(OutputFile))
                File.Copy(OutputFile, lsTarget, True)
                lDestinations.Add(lsTarget)
            Catch ex As Exception
                AddError(ErrorInt, ErrorMessage, lsFolder & ": " & ex.Message)
            End Try
        Next
        StatusInfo.DestinationFiles = String.Join(";", lDestinations)
        If lDestinations.Count = lsFolders.Length AndAlso lsFolders.Length > 0 Then
            StatusInfo.ConfirmationSent = Format(Now, "dd-MM-yyyy HH:mm:ss")
            StatusInfo.StatusMessage = RALVORIA_Applications_Functions.StatusMessage.Verzonden
            Return True
        End If
        StatusInfo.StatusMessage = RALVORIA_Applications_Functions.StatusMessage.NietVerzonden
        Return False
    End Function

    Private Sub AddError(ByRef ErrorInt As Integer, ByRef ErrorMessage() As String, ByVal Text As String)
        ErrorInt += 1
        ReDim Preserve ErrorMessage(ErrorInt)
        ErrorMessage(ErrorInt) = Text
    End Sub

    ''' <summary>
    ''' Adds the milestone as a 55-record to the list (entries 1 to NrExported) and shows the
    ''' list again. Nothing happens when milestones are off (Flag not "1").
    ''' </summary>
    Public Sub MilestonesAddRecordSub(ByRef NrExported As Integer, ByRef Exported() As String, ByVal StatusInfo As RALVORIA_Applications_Functions.APEXExportStatusInfo, ByVal OutputFile As String, ByVal ListView As ListView, ByVal Flag As String, ByVal Mode As String)
        If Not mbActivated OrElse Flag <> "1" Then Exit Sub
        NrExported += 1
        ReDim Preserve Exported(NrExported)
        With StatusInfo
            Exported(NrExported) = "55|" & Format(Now, "dd-MM-yyyy HH:mm") & "|" & .Status & "|" & .StatusCode & "|" & Path.GetFileName(If(OutputFile, "")) & "|" & .DestinationFiles & "|" & .ConfirmationSent & "|" & .TimewaxStatusCode & "|" & Mode & "|"
        End With
        MileStonesFillListExported("ADD", Flag, ListView, NrExported, Exported)
    End Sub

    ''' <summary>
    ''' Shows the milestones sent (entries 1 to NrExported) in the list view: date, status, status
    ''' code and Timewax status.
    ''' </summary>
    Public Sub MileStonesFillListExported(ByVal Mode As String, ByVal Flag As String, ByVal ListView As ListView, ByRef NrExported As Integer, ByRef Exported() As String)
        If Not mbActivated OrElse Flag <> "1" OrElse IsNothing(ListView) Then Exit Sub
        ListView.View = View.Details
        If ListView.Columns.Count = 0 Then
            For Each lsHeader As String In {"Datum", "Status", "Code", "Timewax"}
                ListView.Columns.Add(lsHeader, 150)
            Next
        End If
        If SetAlternativeFont AndAlso Not IsNothing(FontInventarisatieGrid) Then ListView.Font = FontInventarisatieGrid
        ListView.Items.Clear()
        For i As Integer = 1 To NrExported
            If IsNothing(Exported(i)) OrElse Exported(i) = "" Then Continue For
            Dim lsFields() As String = Exported(i).Split("|"c)
            If lsFields.Length < 9 Then ReDim Preserve lsFields(8)
            ListView.Items.Add(New ListViewItem({lsFields(1), lsFields(2), lsFields(3), lsFields(7)}))
        Next
    End Sub
End Class
End Namespace

Imports System.IO

''' <summary>
''' Makes the report of a project file (.ASB, .ECB) with the report module
''' (RALVORIA.Asbestos.Reportmodule.dll): the project is written as the module's report data file
''' (&lt;project&gt;.APR beside it) and handed with the report type list to ZalroRel_Functions.
''' </summary>
Partial Public Class RALVORIA_Reporting_Functions
    Implements IDisposable

    Private Const ReportModuleFile As String = "RALVORIA.Asbestos.Reportmodule.dll"

    Private moReportModule As ZalroRel.ZalroRel_Functions
    Private mbActivated As Boolean
    Private msDirConfigCentral As String = ""
    Private msLogFile As String = ""

    Public Property ShowMessage As Boolean
    Public Property SoftwareNaam As String = ""
    Public Property ShowKeyboardDynamically As String = "0"
    Public Property DirTabTipKeyboard As String = ""

    ''' <summary>
    ''' The activation code goes to the report module, whose own check sets ResultActivation.
    ''' </summary>
    Public Sub New(ByVal ActivationCode As String, ByRef ResultActivation As Boolean, ByVal DirConfigCentral As String)
        MyBase.New()
        moReportModule = New ZalroRel.ZalroRel_Functions(ActivationCode, ResultActivation)
        mbActivated = ResultActivation
        msDirConfigCentral = If(DirConfigCentral, "")
    End Sub

    ''' <summary>Only a path that can be opened for appending is kept; "" turns logging off.</summary>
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

    Private Sub ToLog(ByVal Text As String)
        If msLogFile = "" Then Exit Sub
        Try
            File.AppendAllText(msLogFile, Now.ToString & ";Reporting " & Text & vbCrLf)
        Catch ex As Exception
        End Try
    End Sub

    Private Function Result(ByVal Code As ASB2APRFile_ResultCode, ByVal Message As String, ByVal Owner As Form) As ASB2APRFile_Result
        Result.Result = Code
        Result.Message = Message
        ToLog(Code.ToString & " " & Message)
        If ShowMessage AndAlso Code <> ASB2APRFile_ResultCode.OK Then MessageBox.Show(Owner, Code.ToString & vbCrLf & Message, SoftwareNaam)
    End Function

    ''' <summary>
    ''' Checks and reads the project file, writes its report data file and takes the report type
    ''' from the first row of ListFile (in the central config folder: name Chr(16) script), whose
    ''' script lies in that folder too. The report module then works in DirConfig with IniFile as
    ''' its settings. FontList is not used: the list's first row is taken without a choice.
    ''' </summary>
    Public Function CreateReportASBFile(ByVal ASBFile As String, ByVal DirProgram As String, ByVal DirConfig As String, ByVal IniFile As String, ByVal ListFile As String, ByVal Mode As CreateReportASBFile_Mode, ByVal FontList As Font, ByVal Owner As Form) As ASB2APRFile_Result
        If Not mbActivated Then Return Result(ASB2APRFile_ResultCode.NOTACTIVATED, "", Owner)
        If msDirConfigCentral = "" OrElse Not Directory.Exists(msDirConfigCentral) Then Return Result(ASB2APRFile_ResultCode.ConfigCentralNotDefined, msDirConfigCentral, Owner)
        If Path.GetExtension(If(ASBFile, "")).ToUpper <> If(Mode = CreateReportASBFile_Mode.ECB, ".ECB", ".ASB") Then Return Result(ASB2APRFile_ResultCode.NameOfASBFileNotCorrect, ASBFile, Owner)
        Dim lsLines() As String
        Try
            lsLines = File.ReadAllLines(ASBFile, System.Text.Encoding.Default).Where(Function(l) l.Trim <> "").ToArray
        Catch ex As Exception
            Return Result(ASB2APRFile_ResultCode.ASBFileCannotBeOpened, ASBFile & " " & ex.Message, Owner)
        End Try
        If lsLines.Length = 0 Then Return Result(ASB2APRFile_ResultCode.ASBFileContainsNoData, ASBFile, Owner)
        If Not lsLines(0).StartsWith("0|") Then Return Result(ASB2APRFile_ResultCode.ASBFileNo0Record, ASBFile, Owner)
        ' IniFile (Reporting.ini) links the report module to the central config folder and the company.
        If Not File.Exists(IniFile) Then Return Result(ASB2APRFile_ResultCode.ConnectionFileNotAvailable, IniFile, Owner)
        If Not File.Exists(ZalroRel.General.ProperPath(DirProgram) & ReportModuleFile) Then Return Result(ASB2APRFile_ResultCode.ReportingtoolMissing, ZalroRel.General.ProperPath(DirProgram) & ReportModuleFile, Owner)

        ' The report type list is the report module's: a row holds the type's name and its script.
        Dim lsList As String = ZalroRel.General.ProperPath(msDirConfigCentral) & ListFile
        If Not File.Exists(lsList) Then Return Result(ASB2APRFile_ResultCode.ConfigfileNotAvailable, lsList, Owner)
        Dim lsRows() As String = File.ReadAllLines(lsList, System.Text.Encoding.Default).Where(Function(l) l.Trim <> "").ToArray
        If lsRows.Length = 0 Then Return Result(ASB2APRFile_ResultCode.NoScriptDefined, lsList, Owner)
        For Each lsRow As String In lsRows
            If ZalroRel.General.GetField(lsRow, 1) = "" OrElse ZalroRel.General.GetField(lsRow, 2) = "" Then Return Result(ASB2APRFile_ResultCode.ScriptRowNotCorrect, lsRow, Owner)
        Next
        Dim lsScript As String = ZalroRel.General.ProperPath(msDirConfigCentral) & ZalroRel.General.GetField(lsRows(0), 2)
        If Not File.Exists(lsScript) Then Return Result(ASB2APRFile_ResultCode.ScriptFileCannotBeOpened, lsScript, Owner)

        ' The data file in the [SPEC] form that the module's loader ProcessModeSix reads (the form
        ' ConfigFileReader.MSOWP0iVC writes), one value a line and no rooms: line 46 holds the report
        ' type, lines 116 to 121 the project's header blocks, which the section BuildReport5 writes;
        ' the module's other values stay empty. Its first line is the module's marker (TextValueN)
        ' and the header that RunImport takes for this loader, both from the module's own table;
        ' it is written as the module writes its files, so that its LineInput reads it.
        Dim lsAPRFile As String = Path.ChangeExtension(ASBFile, ".APR")
        Dim lsProject() As String = lsLines(0).Split("|"c)
        Dim lsData() As String = Enumerable.Repeat("", 165).ToArray
        lsData(0) = StringTable.StringTable.GetString(50978) & StringTable.StringTable.GetString(2082)
        lsData(46) = ZalroRel.General.GetField(lsRows(0), 1)
        lsData(116) = lsProject(1).Split("#"c)(0)
        For i As Integer = 1 To 5
            If i + 2 < lsProject.Length Then lsData(116 + i) = lsProject(i + 2)
        Next
        Try
            If File.Exists(lsAPRFile) Then File.SetAttributes(lsAPRFile, FileAttributes.Normal)
            Dim liFile As Integer = FreeFile()
            FileOpen(liFile, lsAPRFile, OpenMode.Output)
            For Each lsLine As String In lsData
                PrintLine(liFile, lsLine)
            Next
            FileClose(liFile)
        Catch ex As Exception
            Return Result(ASB2APRFile_ResultCode.TemporaryFileCannotBeCreated, lsAPRFile & " " & ex.Message, Owner)
        End Try
        ToLog("Created " & lsAPRFile)

        ' The module takes its folder, data file, type list and settings file as one field list,
        ' under the mode (its own text 49220) in which LoadReport reads such a list.
        Dim lsReport As String = DirConfig & Chr(16) & lsAPRFile & Chr(16) & lsList & Chr(16) & Path.GetFileName(IniFile)
        Try
            Dim lReport As ZalroRel.ZalroRel_Functions.result = moReportModule.VerwerkRapport(lsReport, 0, ZalroRel.General.GetField(lsRows(0), 1), "", StringTable.StringTable.VertaalTekst(49220))
            If Not String.IsNullOrEmpty(lReport.Header) OrElse Not String.IsNullOrEmpty(lReport.Message) Then Return Result(ASB2APRFile_ResultCode.NOTOK, lReport.Header & " " & lReport.Message, Owner)
        Catch ex As Exception
            Return Result(ASB2APRFile_ResultCode.NOTOK, ex.Message, Owner)
        End Try
        Return Result(ASB2APRFile_ResultCode.OK, lsAPRFile, Owner)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        moReportModule = Nothing
    End Sub

End Class

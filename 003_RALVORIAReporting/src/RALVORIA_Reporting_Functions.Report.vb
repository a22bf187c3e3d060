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
    ''' from the first row of ListFile (in the central config folder: name Chr(16) template), whose
    ''' template the report module finds itself. The report module then works in DirConfig with
    ''' IniFile as its settings. FontList is not used: the list's first row is taken without a choice.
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

        ' The data file in the [SPEC] form that the module's loader ProcessModeSix reads (the form
        ' ConfigFileReader.WriteSpecFile writes), one value a line: line 46 holds the report type, lines
        ' 116 to 121 the project's header blocks, which the section BuildReport5 writes, line 101 the
        ' UniqueID of the project's investigation plan (0-record field 56), line 69 the numbers of
        ' its samples (14-records, field 4) and line 71 -1 (no sample text of the module's list).
        ' The count on line 152 is followed by the groups: each room (1-record) with its sample
        ' numbers and, as its columns, the sources (2-records) that follow it, a source's samples
        ' being the 14-records whose field 2 is its field 38. The module's other values stay empty.
        ' Its first line is the module's marker (TextValueN) and the header that RunImport takes
        ' for this loader, both from the module's own table; it is written as the module writes its
        ' files, so that its LineInput reads it.
        Dim lsAPRFile As String = Path.ChangeExtension(ASBFile, ".APR")
        Dim lsProject() As String = lsLines(0).Split("|"c)
        Dim lsData As List(Of String) = Enumerable.Repeat("", 165).ToList
        lsData(0) = StringTable.StringTable.GetString(50978) & StringTable.StringTable.GetString(2082)
        lsData(46) = ZalroRel.General.GetField(lsRows(0), 1)
        lsData(116) = lsProject(1).Split("#"c)(0)
        For i As Integer = 1 To 5
            If i + 2 < lsProject.Length Then lsData(116 + i) = lsProject(i + 2)
        Next
        If lsProject.Length > 55 Then lsData(101) = lsProject(55)
        Dim lsRecords As String()() = lsLines.Select(Function(l) l.Split("|"c)).ToArray
        Dim lsSamples As String()() = lsRecords.Where(Function(f) f(0) = "14" AndAlso f.Length > 3).ToArray
        Dim lSamplesOf As Func(Of IEnumerable(Of String()), String) = Function(lsSources) String.Join(", ", lsSamples.Where(Function(m) lsSources.Any(Function(b) b.Length > 37 AndAlso b(37) = m(1))).Select(Function(m) m(3)))
        Dim lRooms As New List(Of List(Of String()))
        For Each lsRecord As String() In lsRecords.Where(Function(f) (f(0) = "1" OrElse f(0) = "2") AndAlso f.Length > 1)
            If lsRecord(0) = "1" Then lRooms.Add(New List(Of String()))
            If lRooms.Count > 0 Then lRooms.Last.Add(lsRecord)
        Next
        lsData(69) = lSamplesOf(lsRecords.Where(Function(f) f(0) = "2"))
        lsData(71) = "-1"
        lsData(152) = CStr(lRooms.Count)
        Dim lsGroups As New List(Of String)
        For liRoom As Integer = 1 To lRooms.Count
            Dim lsRoom As String = lRooms(liRoom - 1)(0)(1)
            Dim lsSources As String()() = lRooms(liRoom - 1).Skip(1).ToArray
            lsGroups.AddRange({"1,HUATTR_" & liRoom & "=" & lsRoom & ";", lsRoom, "", "", "", "", "", "", "", "", lSamplesOf(lsSources), "", "-1", "", "", "", "", CStr(lsSources.Length)})
            For Each lsSource As String() In lsSources
                lsGroups.AddRange({"2,HUATTR_" & lsSource(1) & ";", lsSource(1)})
                lsGroups.AddRange(Enumerable.Repeat("", 52))
            Next
        Next
        ' After the groups' closing lines, one value a source, before the last two lines.
        lsData.InsertRange(163, Enumerable.Repeat("", lRooms.Sum(Function(r) r.Count - 1)))
        lsData.InsertRange(153, lsGroups)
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
        ' under the mode (its own text 49220) in which LoadReport reads such a list, and the report
        ' it makes of them (its own text ralvoriaASB.Report).
        Dim lsReport As String = DirConfig & Chr(16) & lsAPRFile & Chr(16) & lsList & Chr(16) & Path.GetFileName(IniFile)
        Try
            Dim lReport As ZalroRel.ZalroRel_Functions.result = moReportModule.VerwerkRapport(lsReport, 0, ZalroRel.ralvoriaASB.Report, "", StringTable.StringTable.VertaalTekst(49220))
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

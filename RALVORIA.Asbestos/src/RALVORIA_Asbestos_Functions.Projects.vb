Imports System.IO

Partial Public Class RALVORIA_Asbestos_Functions

    ''' <summary>
    ''' Adds a project drawing record (1-based): "54|name|file|description||id|||". The id is a
    ''' 16-digit timestamp not yet used in field 6 of another drawing.
    ''' </summary>
    Public Sub ProjectDrawingsAddRecord(ByRef NrDrawings As Integer, ByRef Drawings() As String, ByVal Name As String, ByVal FileName As String, ByVal Description As String)
        Dim lsId As String
        Do
            lsId = Format(Now, "yyyyMMddHHmmssff")
            Dim lbFree As Boolean = True
            For liIndex As Integer = 1 To NrDrawings
                If GetField(Drawings(liIndex), 6) = lsId Then lbFree = False
            Next
            If lbFree Then Exit Do
            System.Threading.Thread.Sleep(10)
        Loop
        NrDrawings += 1
        If IsNothing(Drawings) Then ReDim Drawings(NrDrawings) Else ReDim Preserve Drawings(NrDrawings)
        Drawings(NrDrawings) = "54|" & Name & "|" & FileName & "|" & If(Description, "") & "||" & lsId & "|||"
    End Sub

    ''' <summary>
    ''' Converts every page of a PDF to a PNG in the project folder, named after the project and
    ''' the PDF ("P1_plan-1.png"), and adds a drawing record (and a list entry) a page. The pages
    ''' are rendered by pdftoppm (poppler-utils). On failure the PDF's name is added to Message,
    ''' followed by "|", and the result is False.
    ''' </summary>
    Public Function ProjectDrawingsConvertPDFToGraphics(ByRef NrDrawings As Integer, ByRef Drawings() As String, ByVal PdfFile As String, ByRef Message As String, ByRef FileNumber As Integer, ByVal ListBox As ListBox) As Boolean
        If Not mbActivated Then Return False
        Dim lsName As String = Path.GetFileNameWithoutExtension(PdfFile)
        Dim lsBase As String = ProjectNaam & "_" & lsName
        Dim liFree As Integer = 0
        While Directory.GetFiles(DirProject, lsBase & "-*.png").Length > 0
            liFree += 1
            lsBase = ProjectNaam & "_" & lsName & "_" & liFree.ToString
        End While
        Dim lsPages() As String = {}
        Try
            ' pdftoppm gets this machine's paths: the program's "\" is no separator to it under Mono.
            Dim lStart As New ProcessStartInfo("pdftoppm", ("-png -r 150 """ & PdfFile & """ """ & Path.Combine(DirProject, lsBase) & """").Replace("\", Path.DirectorySeparatorChar)) With {.UseShellExecute = False, .CreateNoWindow = True}
            Using lProcess As Process = Process.Start(lStart)
                lProcess.WaitForExit()
            End Using
            lsPages = Directory.GetFiles(DirProject, lsBase & "-*.png")
            Array.Sort(lsPages, Function(a, b) PageNumber(a).CompareTo(PageNumber(b)))
        Catch ex As Exception
            ToLog("ProjectDrawingsConvertPDFToGraphics: " & ex.Message)
        End Try
        If lsPages.Length = 0 Then
            Message = If(Message, "") & Path.GetFileName(PdfFile) & "|"
            Return False
        End If
        For liPage As Integer = 0 To lsPages.Length - 1
            Dim lsDisplay As String = lsName
            If lsPages.Length > 1 Then lsDisplay &= " (" & (liPage + 1).ToString & ")"
            ProjectDrawingsAddRecord(NrDrawings, Drawings, lsDisplay, Path.GetFileName(lsPages(liPage)), "")
            If Not IsNothing(ListBox) Then ListBox.Items.Add(lsDisplay)
        Next
        Return True
    End Function

    Private Shared Function PageNumber(ByVal FileName As String) As Integer
        Dim lsName As String = Path.GetFileNameWithoutExtension(FileName)
        Dim liPage As Integer
        Integer.TryParse(lsName.Substring(lsName.LastIndexOf("-") + 1), liPage)
        Return liPage
    End Function

    ''' <summary>
    ''' De-archives a project ("DEARCHIVE"): the files of the archive folder, subfolders included,
    ''' are copied back to the project folder (DirProjectData, else DirProject\ProjectName\).
    ''' An archive folder without a project file (.ASB or .ECB) fails. Other modes fail.
    ''' </summary>
    Public Function ArchiveProject(ByVal DirProjectData As String, ByVal DirDatabase As String, ByVal DirProject As String, ByVal ProjectName As String, ByVal SaveLocationFile As String, ByVal ShowMessages As Boolean, ByVal Mode As String, ByVal DirArchive As String, ByVal Voortgang As RALVORIA.General.Voortgang) As ResultStructure_General
        Dim lResult As New ResultStructure_General With {.Code = ResultCode_General.Failed, .Message = ""}
        If Not mbActivated Then Return lResult
        If Mode <> "DEARCHIVE" Then
            lResult.Message = "Onbekende modus: " & Mode
            Return lResult
        End If
        If String.IsNullOrEmpty(DirArchive) OrElse Not Directory.Exists(DirArchive) OrElse (Directory.GetFiles(DirArchive, "*.ASB").Length = 0 AndAlso Directory.GetFiles(DirArchive, "*.ECB").Length = 0) Then
            lResult.Message = "Het project '" & ProjectName & "' is niet gevonden in de archiefmap " & DirArchive
            Return lResult
        End If
        Dim lsTarget As String = DirProjectData
        If String.IsNullOrEmpty(lsTarget) Then lsTarget = DirProject & ProjectName & "\"
        Try
            Dim lsSource As String = Path.GetFullPath(DirArchive)
            For Each lsFile As String In Directory.GetFiles(lsSource, "*", SearchOption.AllDirectories)
                Dim lsTargetFile As String = Path.Combine(lsTarget, lsFile.Substring(lsSource.Length).TrimStart(Path.DirectorySeparatorChar, "\"c))
                Directory.CreateDirectory(Path.GetDirectoryName(lsTargetFile))
                If Not IsNothing(Voortgang) Then Voortgang.ProgressFormChange(ProjectName, Path.GetFileName(lsFile))
                File.Copy(lsFile, lsTargetFile, True)
            Next
        Catch ex As Exception
            ToLog("ArchiveProject: " & ex.Message)
            lResult.Message = "Het project '" & ProjectName & "' kon niet teruggezet worden: " & ex.Message & vbCrLf
            Return lResult
        End Try
        lResult.Code = ResultCode_General.Succes
        Return lResult
    End Function

End Class

' Turns the data from a drag-and-drop into a file in the project folder and queues that file for
' processing. The HTML format is collected and trimmed between resource markers, and some leading
' parts are removed. When the HTML format can't be read, the plain-text format is used instead.
' The result is written under a name that includes a timestamp. Its path is appended to the
' caller's list through the ByRef count and array, which grow by one on each successful call and
' use indexes from 1 upward when the count starts at 0.
Imports System.IO
Imports System.Windows.Forms

Partial Public Class RALVORIA_General_Functions

    Public Overridable Function DragAndDropCreateHTMLFile(ByVal sender As Object, ByVal e As DragEventArgs, ByRef NrFilesToDo As Integer, ByRef FilesToDo() As String, ByVal DirProject As String, ByRef FileTemp As String, ByVal BaseNameFile As String, ByVal MsgCannotBeCreated As String) As Object
        Dim lResult As Object
        Dim lsSenderName As String = CallByName(sender, StringResources.GetString(8246), CallType.Get).ToString
        Cursor.Current = Cursors.WaitCursor
        lResult = False
        Dim lsHtml As String = ""
        Dim fs As FileStream = Nothing
        Dim lbUseText As Boolean
        Dim sw As StreamWriter
        Dim lsPart As String
        Dim lPos As Long
        Dim lsTextPart As String
        Try
            lbUseText = False
            Try
                ' When GetData returns one string, For Each walks its characters and this loop
                ' rebuilds the string; when there is no HTML data the loop throws and the outer
                ' Catch switches to the text format.
                For Each lsPart In e.Data.GetData(DataFormats.Html)
                    lsHtml &= lsPart
                Next
                ' A missing marker makes IndexOf give -1 and Substring throw. This inner Try stops
                ' the trimming at that point but keeps the HTML collected so far, without falling
                ' back to text.
                Try
                    ' Keeps the text from the first start marker onward, then cuts it before the
                    ' last end marker and appends a closing resource string.
                    lPos = lsHtml.IndexOf(StringResources.GetString(8258))
                    lsHtml = lsHtml.Substring(CInt(lPos))
                    lPos = lsHtml.LastIndexOf(StringResources.GetString(8272))
                    lsHtml = lsHtml.Substring(0, CInt(lPos)) & StringResources.GetString(8290)
                    ' Each check works on the result of the one before, so their order matters.
                    ' When the text starts with a given opening and contains a marker, everything
                    ' up to two characters past that marker's first occurrence is dropped and the
                    ' rest is trimmed.
                    If lsHtml.ToLower.StartsWith(StringResources.GetString(8308)) AndAlso lsHtml.IndexOf(StringResources.GetString(8328)) > -1 Then lsHtml = lsHtml.Substring(lsHtml.IndexOf(StringResources.GetString(8336)) + 2).Trim
                    If lsHtml.ToLower.StartsWith(StringResources.GetString(8344).ToLower) AndAlso lsHtml.IndexOf(StringResources.GetString(8368)) > -1 Then lsHtml = lsHtml.Substring(lsHtml.IndexOf(StringResources.GetString(8376)) + 2).Trim
                    If lsHtml.ToLower.StartsWith(StringResources.GetString(8384).ToLower) AndAlso lsHtml.IndexOf(StringResources.GetString(8404)) > -1 Then lsHtml = lsHtml.Substring(lsHtml.IndexOf(StringResources.GetString(8412)) + 2).Trim
                    If lsHtml.ToLower.StartsWith(StringResources.GetString(8420).ToLower) AndAlso lsHtml.IndexOf(StringResources.GetString(8452)) > -1 Then lsHtml = lsHtml.Substring(lsHtml.IndexOf(StringResources.GetString(8460)) + 2).Trim
                    If lsHtml.ToLower.StartsWith(StringResources.GetString(8468).ToLower) AndAlso lsHtml.IndexOf(StringResources.GetString(8496)) > -1 Then lsHtml = lsHtml.Substring(lsHtml.IndexOf(StringResources.GetString(8504)) + 2).Trim
                    If lsHtml.ToLower.StartsWith(StringResources.GetString(8512).ToLower) AndAlso lsHtml.IndexOf(StringResources.GetString(8536)) > -1 Then lsHtml = lsHtml.Substring(lsHtml.IndexOf(StringResources.GetString(8544)) + 2).Trim
                    If lsHtml.ToLower.StartsWith(StringResources.GetString(8552)) Then lsHtml = lsHtml.Substring(2).Trim
                Catch ex As Exception
                End Try
            Catch ex As Exception
                lbUseText = True
            End Try
            ' The text parts are appended to whatever was collected before the HTML read failed.
            If lbUseText Then
                For Each lsTextPart In e.Data.GetData(DataFormats.Text)
                    lsHtml &= lsTextPart
                Next
            End If
            ' Content that is only whitespace creates no file and leaves FileTemp, the count and
            ' the list unchanged.
            If lsHtml.Trim = "" Then
                MsgBox(MsgCannotBeCreated, MsgBoxStyle.Information, AppConfig.SoftwareName)
                Cursor.Current = Cursors.Default
                Return False
            End If
            ' DirProject is joined as given, so it needs a trailing separator; the formatted
            ' current time in the name keeps the files from separate drops apart.
            FileTemp = DirProject & BaseNameFile & StringResources.GetString(8560) & Format(Now, StringResources.GetString(8566)).ToString & StringResources.GetString(8598)
            ' An existing file with the same name is made writable and deleted; if that fails,
            ' FileMode.Create below overwrites it or throws into the outer Catch.
            If File.Exists(FileTemp) Then
                Try
                    File.SetAttributes(FileTemp, FileAttributes.Normal)
                    File.Delete(FileTemp)
                Catch ex As Exception
                End Try
            End If
            fs = New FileStream(FileTemp, FileMode.Create)
            sw = New StreamWriter(fs, System.Text.Encoding.Default)
            sw.WriteLine(lsHtml)
            ' Closing the writer also closes fs, so no separate close is needed on success.
            sw.Close()
            NrFilesToDo += 1
            ' The array is grown to the new count so the path lands at index NrFilesToDo; for
            ' example, a count of 2 becomes 3 and the path goes to FilesToDo(3).
            ReDim Preserve FilesToDo(NrFilesToDo)
            FilesToDo(NrFilesToDo) = FileTemp
            Cursor.Current = Cursors.Default
            lResult = True
        Catch ex As Exception
            ' On any failure the stream is closed if it was opened, the user sees the same message
            ' and False is returned; the count is raised only after the write has succeeded.
            If fs IsNot Nothing Then
                Try
                    fs.Close()
                Catch exClose As Exception
                End Try
            End If
            MsgBox(MsgCannotBeCreated, MsgBoxStyle.Information, AppConfig.SoftwareName)
            Cursor.Current = Cursors.Default
            lResult = False
        End Try
        Return lResult
    End Function

End Class

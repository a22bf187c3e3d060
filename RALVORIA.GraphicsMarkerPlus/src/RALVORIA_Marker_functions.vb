Imports System.IO
Imports System.Drawing.Imaging

Namespace Global.RALVORIAGraphicsMarker

    ''' <summary>
    ''' The graphics marker: marks (rectangles, ellipses, arrows, texts) drawn on a photo or a
    ''' drawing. The marks of "name.jpg" are kept in "name.GDT" (a text file, one mark a line) and
    ''' the marked image is written as "name.jht", a JPEG that the program shows in place of the
    ''' plain image.
    ''' </summary>
    Public Class RALVORIA_Marker_functions

        Private Const ActivationCodeMarker As String = "RALVORIA-MARKER-3H7D-K9P2-W6X4"

        Public Structure ResultRALVORIAGraphicsMarker
            Public Result As String
            Public Message As String
            Public ErrorInfo As String
        End Structure

        Friend mbActivated As Boolean
        Friend mResult As ResultRALVORIAGraphicsMarker

        Public Property DirConfigCentraal As String = ""
        Public Property Filename As String = ""
        Public Property FilePath As String = ""
        Public Property DatadumpFile As String = ""
        Public Property Bronnaam As String = ""
        Public Property Bronnummer As String = ""
        Public Property Ruimtenaam As String = ""
        Public Property Monstercode As String = ""
        Public Property Projectcode As String = ""
        Public Property ToonKeyboardDynamisch As String = "0"
        Public Property DirTabTipKeyboard As String = ""
        Public Property StartupScreenIndex As Integer = -1

        Public WriteOnly Property Activation As String
            Set(ByVal value As String)
                mbActivated = (value = ActivationCodeMarker)
            End Set
        End Property

        Public ReadOnly Property GetResult As ResultRALVORIAGraphicsMarker
            Get
                Return mResult
            End Get
        End Property

        ''' <summary>
        ''' Opens the image of Filename (a full path, or a name in FilePath) with its marks, lets the
        ''' user mark it and, on Opslaan, writes the .GDT and the .jht. Result "OK" when saved,
        ''' "CANCEL" when the editor was closed without saving.
        ''' </summary>
        Public Overridable Sub EditGraphic()
            If Not StartJob() Then Exit Sub
            Try
                Using lForm As GraphicsMarkerForm = OpenEditor(ImageFile())
                    If lForm.ShowDialog() = DialogResult.OK Then
                        SetResult("OK", "", "")
                    Else
                        SetResult("CANCEL", "", "")
                    End If
                End Using
            Catch ex As Exception
                SetResult("ERROR", "De afbeelding kan niet worden gemarkeerd: " & Filename, ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Writes TargetFile (the .jht) anew from SourceFile and its marks: those of GdtFile, or of
        ''' the .GDT beside SourceFile when GdtFile is empty.
        ''' </summary>
        Public Sub CreateGraphic(ByVal SourceFile As String, ByVal TargetFile As String, ByVal GdtFile As String)
            SetResult("", "", "")
            If Not mbActivated Then
                SetResult("ERROR", "RALVORIA Graphics Marker is not activated", "")
                Exit Sub
            End If
            If GdtFile = "" Then GdtFile = BaseName(SourceFile) & ".GDT"
            If Not File.Exists(SourceFile) OrElse Not File.Exists(GdtFile) Then
                SetResult("ERROR", "Geen markeringen gevonden bij " & SourceFile, GdtFile)
                Exit Sub
            End If
            Try
                Render(SourceFile, ReadMarks(GdtFile), TargetFile)
                SetResult("OK", "", "")
            Catch ex As Exception
                SetResult("ERROR", "De gemarkeerde afbeelding kan niet worden gemaakt: " & TargetFile, ex.Message)
            End Try
        End Sub

        ''' <summary>The title of the first line of a .GDT file.</summary>
        Friend Overridable ReadOnly Property GdtTitle As String
            Get
                Return "RALVORIA Graphics Marker"
            End Get
        End Property

        ''' <summary>The texts the editor offers to place on the image.</summary>
        Friend Overridable Function OfferedTexts() As List(Of String)
            Dim lTexts As New List(Of String)
            For Each lsText As String In New String() {Projectcode, Ruimtenaam, Trim(Bronnummer & " " & Bronnaam), Monstercode}
                If lsText <> "" Then lTexts.Add(lsText)
            Next
            Return lTexts
        End Function

        Friend Function StartJob() As Boolean
            SetResult("", "", "")
            If Not mbActivated Then
                SetResult("ERROR", "RALVORIA Graphics Marker is not activated", "")
                Return False
            End If
            If ImageFile() = "" Then
                SetResult("ERROR", "Bestand niet gevonden: " & Filename, FilePath)
                Return False
            End If
            Return True
        End Function

        Friend Function ImageFile() As String
            If File.Exists(Filename) Then Return Filename
            If File.Exists(FilePath & Filename) Then Return FilePath & Filename
            Return ""
        End Function

        Friend Function OpenEditor(ByVal lsFile As String) As GraphicsMarkerForm
            ToLog("Marker: " & lsFile)
            Dim lForm As New GraphicsMarkerForm(Me, lsFile, LoadImage(lsFile), ReadMarks(BaseName(lsFile) & ".GDT"))
            If StartupScreenIndex > -1 AndAlso StartupScreenIndex < Screen.AllScreens.Length Then
                lForm.StartPosition = FormStartPosition.Manual
                lForm.Location = Screen.AllScreens(StartupScreenIndex).WorkingArea.Location
            End If
            Return lForm
        End Function

        ''' <summary>Writes the marks of the image to its .GDT and the marked image to its .jht.</summary>
        Friend Sub SaveGraphic(ByVal lsFile As String, ByVal Marks As List(Of GraphicMark))
            Dim lLines As New List(Of String)
            lLines.Add("0|" & GdtTitle & "|" & Path.GetFileName(lsFile.Replace("\", "/")))
            For Each lMark As GraphicMark In Marks
                lLines.Add(lMark.ToLine())
            Next
            File.WriteAllText(BaseName(lsFile) & ".GDT", String.Join(vbCrLf, lLines) & vbCrLf, System.Text.Encoding.Default)
            Render(lsFile, Marks, BaseName(lsFile) & ".jht")
            ToLog("Marker saved: " & BaseName(lsFile) & ".jht")
        End Sub

        Friend Shared Function ReadMarks(ByVal lsGdtFile As String) As List(Of GraphicMark)
            Dim lMarks As New List(Of GraphicMark)
            If File.Exists(lsGdtFile) Then
                For Each lsLine As String In File.ReadAllLines(lsGdtFile, System.Text.Encoding.Default)
                    If lsLine.StartsWith("1|") Then lMarks.Add(GraphicMark.FromLine(lsLine))
                Next
            End If
            Return lMarks
        End Function

        ''' <summary>The image as a 32-bit bitmap, read without keeping the file open.</summary>
        Friend Shared Function LoadImage(ByVal lsFile As String) As Bitmap
            Using lStream As New MemoryStream(File.ReadAllBytes(lsFile))
                Using lImage As Image = Image.FromStream(lStream)
                    Return New Bitmap(lImage)
                End Using
            End Using
        End Function

        Friend Shared Sub Render(ByVal lsSource As String, ByVal Marks As List(Of GraphicMark), ByVal lsTarget As String)
            Using lBitmap As Bitmap = LoadImage(lsSource)
                Using lGraphics As Graphics = Graphics.FromImage(lBitmap)
                    For Each lMark As GraphicMark In Marks
                        lMark.Draw(lGraphics)
                    Next
                End Using
                Using lStream As New FileStream(lsTarget, FileMode.Create)
                    lBitmap.Save(lStream, ImageFormat.Jpeg)
                End Using
            End Using
        End Sub

        Friend Shared Function BaseName(ByVal lsFile As String) As String
            If lsFile.LastIndexOf(".") > Math.Max(lsFile.LastIndexOf("\"), lsFile.LastIndexOf("/")) Then
                Return lsFile.Substring(0, lsFile.LastIndexOf("."))
            End If
            Return lsFile
        End Function

        Friend Sub ShowKeyboard()
            If ToonKeyboardDynamisch = "1" Or ToonKeyboardDynamisch = "2" Then
                Try
                    Process.Start(DirTabTipKeyboard & "TabTip.exe")
                Catch ex As Exception
                    ToLog("ShowKeyboard error: " & ex.Message)
                End Try
            End If
        End Sub

        Friend Sub ToLog(ByVal lsText As String)
            If DatadumpFile = "" Then Exit Sub
            Try
                File.AppendAllText(DatadumpFile, Now.ToString & " " & lsText & vbCrLf)
            Catch ex As Exception
            End Try
        End Sub

        Friend Sub SetResult(ByVal lsResult As String, ByVal lsMessage As String, ByVal lsErrorInfo As String)
            mResult.Result = lsResult
            mResult.Message = lsMessage
            mResult.ErrorInfo = lsErrorInfo
        End Sub

    End Class

End Namespace

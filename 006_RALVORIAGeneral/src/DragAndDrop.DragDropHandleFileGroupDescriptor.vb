Imports System.IO
Imports System.Text

Partial Public Class RALVORIA_General_Functions

    ''' <summary>
    ''' Photo size for files copied by DragAndDropDetermineFilename: "0" copies unchanged,
    ''' "width,height" (e.g. "800,600") stores an image scaled to that size as JPEG.
    ''' </summary>
    Public Property FotoFormaat As String = "0"

    ''' <summary>
    ''' Saves a file dragged from a mail program (FileGroupDescriptor with FileContents) in the
    ''' temp folder and adds its path to Files (1-based, after NrFiles). OK tells whether a file
    ''' was saved. Returns "OK" or the reason it failed. The data object hands over the contents
    ''' of the first described file only.
    ''' </summary>
    Public Overridable Function DragDropHandleFileGroupDescriptor(ByVal e As DragEventArgs, ByRef NrFiles As Integer, ByRef Files() As String, ByRef OK As Boolean) As String
        Dim lbDescriptor() As Byte
        Dim liCount As Integer
        Dim lsName As String
        Dim lsFile As String
        OK = False
        Try
            lbDescriptor = CType(e.Data.GetData("FileGroupDescriptor"), MemoryStream).ToArray
            liCount = BitConverter.ToInt32(lbDescriptor, 0)
            If liCount < 1 Then Return "No file described"
            ' A FILEDESCRIPTORA is 332 bytes, its 260-byte name starts at byte 72; the count
            ' takes the first 4 bytes.
            lsName = Encoding.Default.GetString(lbDescriptor, 4 + 72, 260)
            lsName = Path.GetFileName(lsName.Substring(0, lsName.IndexOf(Chr(0))))
            lsFile = Path.Combine(Path.GetTempPath, lsName)
            Using lsContents As Stream = CType(e.Data.GetData("FileContents"), Stream)
                Using fsOutput As New FileStream(lsFile, FileMode.Create, FileAccess.Write)
                    lsContents.CopyTo(fsOutput)
                End Using
            End Using
            NrFiles += 1
            ReDim Preserve Files(NrFiles)
            Files(NrFiles) = lsFile
            OK = True
        Catch ex As Exception
            Return ex.Message
        End Try
        Return "OK"
    End Function

    ''' <summary>
    ''' Copies FileName to Target, scaled to FotoFormaat when that is "width,height" and the file
    ''' is an image.
    ''' </summary>
    Private Sub CopyFileInFotoFormaat(ByVal FileName As String, ByVal Target As String)
        Dim lsParts() As String = Split(FotoFormaat & "", ",")
        Dim lImage As Image = Nothing
        If lsParts.Length = 2 AndAlso IsNumeric(lsParts(0)) AndAlso IsNumeric(lsParts(1)) Then
            Try
                lImage = Image.FromFile(FileName)
            Catch ex As Exception
            End Try
        End If
        If IsNothing(lImage) Then
            File.Copy(FileName, Target, True)
            Exit Sub
        End If
        Using lImage
            Using lNewImage As New Bitmap(CInt(lsParts(0)), CInt(lsParts(1)), Imaging.PixelFormat.Format24bppRgb)
                Using g As Graphics = Graphics.FromImage(lNewImage)
                    g.DrawImage(lImage, 0, 0, lNewImage.Width, lNewImage.Height)
                End Using
                ' Through a file stream, which takes the program's "\" path as the other file
                ' calls do: GDI+ under Mono would take it as a name.
                Using fsOutput As New FileStream(Target, FileMode.Create)
                    lNewImage.Save(fsOutput, Imaging.ImageFormat.Jpeg)
                End Using
            End Using
        End Using
    End Sub

End Class

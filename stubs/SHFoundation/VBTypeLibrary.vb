' Stand-in for SHFoundation.VBTypeLibrary, the Windows shell thumbnail library (not to be had
' here). GetThumbnail scales an image file with System.Drawing into a bitmap handle; under Mono
' such a handle is a GDI+ image, which DeleteObject releases.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices

Public Class VBTypeLibrary

    <DllImport("gdiplus.dll")>
    Private Shared Function GdipDisposeImage(ByVal image As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' Fits the image into width x height, keeping its aspect ratio. With option 1 (bigger size
    ''' ok) an image smaller than the box keeps its own size.
    ''' </summary>
    Public Shared Function GetThumbnail(ByVal fileName As String, ByVal width As Integer, ByVal height As Integer, ByVal options As Integer) As IntPtr
        Using lImage As Image = Image.FromFile(fileName)
            Dim ldScale As Double = Math.Min(width / lImage.Width, height / lImage.Height)
            If (options And 1) <> 0 AndAlso ldScale > 1 Then ldScale = 1
            Dim liWidth As Integer = Math.Max(1, CInt(lImage.Width * ldScale))
            Dim liHeight As Integer = Math.Max(1, CInt(lImage.Height * ldScale))
            Using lBitmap As New Bitmap(liWidth, liHeight)
                Using g As Graphics = Graphics.FromImage(lBitmap)
                    g.InterpolationMode = InterpolationMode.HighQualityBicubic
                    g.DrawImage(lImage, 0, 0, liWidth, liHeight)
                End Using
                Return lBitmap.GetHbitmap()
            End Using
        End Using
    End Function

    Public Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
        Return GdipDisposeImage(hObject) = 0
    End Function

End Class

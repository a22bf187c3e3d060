' Gets a shell thumbnail of a file at the requested size through the SHFoundation library, returns
' it as a managed Bitmap and frees the native bitmap handle in every case.
Imports System.IO
Imports System.Runtime.InteropServices.Marshal
Imports System.Drawing

Partial Public Class RALVORIA_General_Functions
    Public Enum GetThumbnailOfDocument_ThumbnailOptions
        None = 0
        BiggerSizeOk = 1
        InMemoryOnly = 2
        IconOnly = 4
        ThumbnailOnly = 8
        InCacheOnly = 16
    End Enum

    Public Shared Function GetThumbnailOfDocument(ByVal fileName As String, ByVal width As Integer, ByVal height As Integer, ByVal options As GetThumbnailOfDocument_ThumbnailOptions) As Bitmap
        ' The path is made absolute from the current folder first; the option values are powers of
        ' two, so they can be combined with Or.
        Dim handle As IntPtr = SHFoundation.VBTypeLibrary.GetThumbnail(Path.GetFullPath(fileName), width, height, options)

        Try
            ' return a System.Drawing.Bitmap from the hBitmap
            Return System.Drawing.Bitmap.FromHbitmap(handle)
        Finally
            ' delete HBitmap to avoid memory leaks
            SHFoundation.VBTypeLibrary.DeleteObject(handle)
        End Try
    End Function
End Class

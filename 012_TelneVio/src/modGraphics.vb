Module modGraphics
    Public Function OverLayPhoto(PhotoFile As String, OverlayFile As String) As String
        'this function will overlay the Overlayfile over the Photofile
        Dim lsExtension As String = IO.Path.GetExtension(PhotoFile)
        ' Replace acts on every occurrence of the extension text in the path; C:\f\p.jpg becomes
        ' C:\f\p_overlay.jpg. An extensionless path gives an empty search string, and Replace
        ' throws.
        Dim lsResultFile As String = PhotoFile.Replace(lsExtension, "_overlay" & lsExtension)
        'images
        Dim lPhoto As Image
        Dim lOverlay As Image
        ' Each image is copied while its file is open: an image read from a stream needs that
        ' stream for as long as it is drawn or saved.
        'load Photo
        Dim fs As New System.IO.FileStream(PhotoFile, IO.FileMode.Open, IO.FileAccess.Read)
        lPhoto = New Bitmap(Image.FromStream(fs))
        fs.Close()
        'load Overlay
        fs = New IO.FileStream(OverlayFile, IO.FileMode.Open, IO.FileAccess.Read)
        lOverlay = New Bitmap(Image.FromStream(fs))
        fs.Close()

        'create new image with the size of the overlay
        Dim newImage As New Bitmap(lOverlay.Width, lOverlay.Height)
        Dim g As Graphics = Graphics.FromImage(newImage)
        g.DrawImage(lPhoto, 0, 0, lOverlay.Width, lOverlay.Height)
        g.DrawImage(lOverlay, 0, 0, lOverlay.Width, lOverlay.Height)
        'save image = result
        newImage.Save(lsResultFile, Imaging.ImageFormat.Jpeg)

        Return lsResultFile
    End Function
    Public Sub CopyAndResize(PhotoFile As String, NewFile As String, RemoveOriginal As Boolean)
        ' gsFotoFileSize holds "width,height", e.g. "800,600". A missing comma or a non-numeric
        ' part throws. The photo is stretched to exactly that size.
        Dim pars() As String = gsFotoFileSize.Split(",")
        Dim width As Integer = 0
        Dim height As Integer = 0
        width = Convert.ToInt32(pars(0))
        height = Convert.ToInt32(pars(1))
        Dim fsPhoto As New System.IO.FileStream(PhotoFile, IO.FileMode.Open, IO.FileAccess.Read)
        Dim image As Bitmap = New Bitmap(fsPhoto)
        Dim newImage As New Bitmap(width, height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
        Dim go As Graphics = Graphics.FromImage(newImage)
        go.DrawImage(image, 0, 0, width, height)
        ' The bitmap keeps its file open until it is disposed, so this must come before NewFile,
        ' which may be PhotoFile itself (a photo scaled in place), is written or PhotoFile deleted.
        image.Dispose()
        fsPhoto.Close()
        ' Saved through a file stream, which takes the program's "\" path as the other file calls do.
        Dim fs As New System.IO.FileStream(NewFile, IO.FileMode.Create)
        newImage.Save(fs, Imaging.ImageFormat.Jpeg)
        fs.Close()
        ' The original goes only when it is another file than NewFile (the caller builds both
        ' names alike, from the project folder).
        If RemoveOriginal AndAlso PhotoFile <> NewFile Then
            System.IO.File.Delete(PhotoFile)
        End If
    End Sub
End Module

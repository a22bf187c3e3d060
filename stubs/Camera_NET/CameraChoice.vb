' Stand-in for the DirectShow camera library that RALVORIA.Camera ships with (Camera_NET.dll,
' DirectShowLib-2010.dll). There is no DirectShow and no camera here: it offers one device, the
' stand-in camera, whose snapshot is a picture the stand-in draws itself (a plain test card with
' the time it was taken), written as a JPEG file.
Imports System.Drawing.Imaging
Imports System.IO

''' <summary>The video input devices of the machine, and a snapshot of one of them.</summary>
Public Class CameraChoice

    Private Const msStandInDevice As String = "Stand-in camera"

    Public ReadOnly Property Devices As New List(Of String)

    Public Sub UpdateDeviceList()
        Devices.Clear()
        Devices.Add(msStandInDevice)
    End Sub

    ''' <summary>Takes a picture with the device and returns the file it was written to.</summary>
    Public Function SnapshotToFile(ByVal DeviceName As String) As String
        If Not Devices.Contains(DeviceName) Then Throw New InvalidOperationException("No camera device: " & DeviceName)
        Dim lsFile As String = Path.Combine(Path.GetTempPath, "snapshot_" & Guid.NewGuid.ToString("N") & ".jpg")
        Using lPicture As New Bitmap(1280, 960), g As Graphics = Graphics.FromImage(lPicture)
            g.Clear(Color.SteelBlue)
            Dim lBars() As Color = {Color.White, Color.Yellow, Color.Cyan, Color.Lime, Color.Magenta, Color.Red, Color.Blue, Color.Black}
            For i As Integer = 0 To lBars.Length - 1
                Using lBrush As New SolidBrush(lBars(i))
                    g.FillRectangle(lBrush, i * 160, 0, 160, 600)
                End Using
            Next
            Using lFont As New Font(FontFamily.GenericSansSerif, 48)
                g.DrawString(DeviceName & vbCrLf & Now.ToString("yyyy-MM-dd HH:mm:ss"), lFont, Brushes.White, 40, 660)
            End Using
            lPicture.Save(lsFile, ImageFormat.Jpeg)
        End Using
        Return lsFile
    End Function

End Class

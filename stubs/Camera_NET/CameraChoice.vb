' Stand-in for the DirectShow camera library that RALVORIA.Camera ships with (Camera_NET.dll,
' DirectShowLib-2010.dll). There is no DirectShow and no camera device here: the device list is
' always empty, so no snapshot can be taken.

''' <summary>The video input devices of the machine, and a snapshot of one of them.</summary>
Public Class CameraChoice

    Public ReadOnly Property Devices As New List(Of String)

    Public Sub UpdateDeviceList()
        Devices.Clear()
    End Sub

    ''' <summary>Takes a picture with the device and returns the file it was written to.</summary>
    Public Function SnapshotToFile(ByVal DeviceName As String) As String
        Throw New InvalidOperationException("No camera device: " & DeviceName)
    End Function

End Class

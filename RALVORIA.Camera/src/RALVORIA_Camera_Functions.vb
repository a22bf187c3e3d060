Imports System.IO
Imports Camera_NET

''' <summary>
''' Takes photos with the machine's camera into the project's photo folder: the first as
''' PhotoFileName in PhotoFilePath, further shots (unless SingleShot) as "name_0001.jpg",
''' "name_0002.jpg" and so on, which the program picks up after ShowCamera returns "OK".
''' </summary>
Public Class RALVORIA_Camera_Functions

    Private Const ActivationCodeCamera As String = "RALVORIA-CAMERA-6N4B-R8F1-Z2L5"

    Public Enum initresult_Enum
        ralvoriaInitOK
        ralvoriaInitActivationError
        ralvoriaInitActiveError
        ralvoriaInitUnknownError
    End Enum

    ' True while a camera window is open: the device serves one window at a time.
    Private Shared mbActive As Boolean
    Private ReadOnly mCameras As New CameraChoice

    Public Property PhotoFilePath As String = ""
    Public Property PhotoFileName As String = ""
    Public Property ConfigPath As String = ""
    Public Property Icon As Icon
    Public Property Parent As Form
    Public Property SingleShot As Boolean

    Public Sub New(ByVal ActivationCode As String, ByRef Result As initresult_Enum)
        If ActivationCode <> ActivationCodeCamera Then
            Result = initresult_Enum.ralvoriaInitActivationError
        ElseIf mbActive Then
            Result = initresult_Enum.ralvoriaInitActiveError
        Else
            Try
                mCameras.UpdateDeviceList()
                Result = initresult_Enum.ralvoriaInitOK
            Catch ex As Exception
                Result = initresult_Enum.ralvoriaInitUnknownError
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shows the camera window. "OK" when at least one photo was taken, "CANCEL" when it was
    ''' closed without one, "NODEVICE" when the machine has no camera.
    ''' </summary>
    Public Function ShowCamera() As String
        If mCameras.Devices.Count = 0 Then Return "NODEVICE"
        Dim liTaken As Integer = 0
        mbActive = True
        Try
            Using lForm As New Form With {.Text = "Camera - " & mCameras.Devices(0), .Icon = Icon, .Size = New Size(800, 640), .StartPosition = FormStartPosition.CenterParent}
                Dim lPicture As New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom}
                Dim lTake As New Button With {.Text = "Foto maken", .Dock = DockStyle.Bottom, .Height = 50}
                Dim lDone As New Button With {.Text = "Gereed", .Dock = DockStyle.Bottom, .Height = 50}
                AddHandler lTake.Click, Sub()
                                            Dim lsName As String = TakeOverPhoto(mCameras.SnapshotToFile(mCameras.Devices(0)))
                                            liTaken += 1
                                            lPicture.Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(PhotoFilePath & lsName)))
                                            If SingleShot Then lForm.Close()
                                        End Sub
                AddHandler lDone.Click, Sub() lForm.Close()
                lForm.Controls.AddRange(New Control() {lPicture, lTake, lDone})
                lForm.ShowDialog(Parent)
            End Using
        Finally
            mbActive = False
        End Try
        Return If(liTaken > 0, "OK", "CANCEL")
    End Function

    ''' <summary>
    ''' Moves a picture file into the photo folder under the next free name: PhotoFileName, then
    ''' "name_0001.jpg" and up. Returns the name it got.
    ''' </summary>
    Friend Function TakeOverPhoto(ByVal lsPictureFile As String) As String
        Dim lsName As String = PhotoFileName
        Dim liNumber As Integer = 0
        Do While File.Exists(PhotoFilePath & lsName)
            liNumber += 1
            lsName = Path.GetFileNameWithoutExtension(PhotoFileName) & "_" & Format(liNumber, "0000") & Path.GetExtension(PhotoFileName)
        Loop
        File.Move(lsPictureFile, PhotoFilePath & lsName)
        Return lsName
    End Function

End Class

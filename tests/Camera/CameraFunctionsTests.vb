Imports System.IO
Imports RALVORIA.Camera
Imports Xunit

Namespace Camera

    ''' <summary>
    ''' Tests for RALVORIA_Camera_Functions, each using its own temporary folder that Dispose
    ''' removes again.
    ''' </summary>
    Public Class CameraFunctionsTests
        Implements IDisposable

        Private ReadOnly msTemp As String = Path.Combine(Path.GetTempPath, "camera_" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar

        Public Sub New()
            Directory.CreateDirectory(msTemp)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Directory.Delete(msTemp, True)
        End Sub

        ' Only the tests pass the library's activation code.
        Private Function Activated() As RALVORIA_Camera_Functions
            Dim lResult As RALVORIA_Camera_Functions.initresult_Enum
            ' lResult receives the outcome of the activation check made by the constructor.
            Dim lCamera As New RALVORIA_Camera_Functions("RALVORIA-CAMERA-6N4B-R8F1-Z2L5", lResult)
            Assert.Equal(RALVORIA_Camera_Functions.initresult_Enum.ralvoriaInitOK, lResult)
            Return lCamera
        End Function

        <Fact>
        Public Sub PicturesAreTakenOverUnderTheNamesTheProgramLooksFor()
            Dim lCamera As RALVORIA_Camera_Functions = Activated()
            ' The path ends with a separator because the returned file name is appended to it
            ' directly.
            lCamera.PhotoFilePath = msTemp & "Project" & Path.DirectorySeparatorChar
            lCamera.PhotoFileName = "P1_PHOTO_3.jpg"
            Directory.CreateDirectory(lCamera.PhotoFilePath)
            For Each lsShot As String In New String() {"shot1.jpg", "shot2.jpg", "shot3.jpg"}
                File.WriteAllText(msTemp & lsShot, lsShot)
            Next

            ' The first picture keeps PhotoFileName. Once that name exists, the next pictures get
            ' _0001 and _0002 before the extension. The source file is moved, so shot1.jpg is gone
            ' and shot2's content ends up in _0001.
            Assert.Equal("P1_PHOTO_3.jpg", lCamera.TakeOverPhoto(msTemp & "shot1.jpg"))
            Assert.Equal("P1_PHOTO_3_0001.jpg", lCamera.TakeOverPhoto(msTemp & "shot2.jpg"))
            Assert.Equal("P1_PHOTO_3_0002.jpg", lCamera.TakeOverPhoto(msTemp & "shot3.jpg"))
            Assert.False(File.Exists(msTemp & "shot1.jpg"))
            Assert.Equal("shot2.jpg", File.ReadAllText(lCamera.PhotoFilePath & "P1_PHOTO_3_0001.jpg"))
        End Sub

        <Fact>
        Public Sub TheCallersPlaceholderCodeIsRefused()
            Dim lResult As RALVORIA_Camera_Functions.initresult_Enum
            ' This code is refused, and the refusal comes back as ralvoriaInitActivationError.
            Dim lCamera As New RALVORIA_Camera_Functions("YOUR_CAMERA_ACTIVATION_CODE", lResult)
            Assert.Equal(RALVORIA_Camera_Functions.initresult_Enum.ralvoriaInitActivationError, lResult)
        End Sub

    End Class

End Namespace

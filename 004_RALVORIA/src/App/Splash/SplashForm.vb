Imports System.Windows.Forms

Namespace App.Splash
''' <summary>
''' Splash window that hands its labels and picture boxes to callers through getter functions so
''' they can fill them in, and shows status text that any thread may post through UpdateProgress.
''' </summary>
Friend NotInheritable Class SplashForm

    Private Sub SplashForm_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Public Function GetProductGroupLabel() As Label
        Return lblProductgroup
    End Function
    Public Function GetProductNameLabel() As Label
        Return lblProductname
    End Function
    Public Function GetDescriptionLabel() As Label
        Return lblProductDescription
    End Function
    Public Function GetProgramVersionLabel() As Label
        Return lblProgramVersion
    End Function
    Public Function GetTopIconPictureBox() As PictureBox
        Return picIconTop
    End Function
    Public Function GetBadgePictureBox() As PictureBox
        Return picBottomLeft
    End Function
    ''' <summary>
    ''' The progress control is returned as a Label, and UpdateProgress writes to this same control.
    ''' </summary>
    Public Function GetProgressLabel() As Label
        Return ListBoxProgress
    End Function

    ''' <summary>
    ''' Its signature matches UpdateProgress, so that method can wrap itself for Invoke.
    ''' </summary>
    Delegate Sub StatusUpdateHandler(text As String)
    Public Sub UpdateProgress(text As String)
        If Me.ListBoxProgress.InvokeRequired Then
            Dim d As New StatusUpdateHandler(AddressOf UpdateProgress)
            ' Worker threads re-run this on the UI thread; Invoke blocks until it finishes.
            Me.Invoke(d, New Object() {text})
        Else
            ListBoxProgress.Text() = text
            ' Repaints now rather than waiting for the message loop.
            ListBoxProgress.Update()
            ' Visibility is set on every update, so the text shows even if the control was hidden.
            ListBoxProgress.Visible = True
        End If
    End Sub
End Class
End Namespace

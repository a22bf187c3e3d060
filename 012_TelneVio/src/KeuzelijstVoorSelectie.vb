''' <summary>
''' Sets the form to 439 by 404 pixels on load; OK hides it rather than closing it.
''' </summary>
Public Class KeuzelijstVoorSelectie


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Height = 404
        Me.Width = 439
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Hiding rather than closing keeps this form instance and its controls available for
        ' reuse.
        Me.Hide()


    End Sub
End Class

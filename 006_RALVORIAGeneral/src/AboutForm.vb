''' <summary>
''' Modal about dialog of RALVORIA_General_Functions.ShowAboutForm: a header, two info lines and
''' an OK button that closes it.
''' </summary>
Public Class AboutForm

    Public Function GetHeaderLabel() As Label
        Return lblHeader
    End Function

    Public Function GetInfoLabel1() As Label
        Return lblInfo1
    End Function

    Public Function GetInfoLabel2() As Label
        Return lblInfo2
    End Function

    Public Function GetOkButton() As Button
        Return btnOK
    End Function

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class

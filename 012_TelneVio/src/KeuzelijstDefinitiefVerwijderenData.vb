''' <summary>
''' Lets the user pick from a list: OK is enabled only while an item is selected, and both buttons
''' hide the form rather than close it.
''' </summary>
Public Class KeuzelijstDefinitiefVerwijderenData


    Private Sub Form1_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.Height = 404
        Me.Width = 714
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        ' Hiding keeps the form and its selection alive for reuse.
        Me.Hide()
    End Sub

    Private Sub btnAnnuleren_Click(sender As System.Object, e As System.EventArgs) Handles btnAnnuleren.Click
        Me.Hide()
    End Sub

    Private Sub lstKeuzelijst_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstKeuzelijst.SelectedIndexChanged
        If Me.lstKeuzelijst.SelectedItems.Count > 0 Then
            Me.btnOK.Enabled = True
        Else
            Me.btnOK.Enabled = False
        End If
    End Sub
End Class

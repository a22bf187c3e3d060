Public Class SelectProjectKoppelEigenDatabase

    Private Sub Inputb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Let op: eerste regel hoogte ZONDER GROOTSTE RESOLUTIE == 448 (400 breed) met grootste resolutie 404 (700 breed)
        Me.Height = 404
        Me.Width = 700

        Me.Icon = Opstarten.frmHoofdmenu.Icon

        Application.DoEvents()

        Me.CenterToScreen()

        Application.DoEvents()

        ' Translated captions replace the designer texts.
        Me.btnOK.Text = TEKST(8)
        Me.btnCancel.Text = TEKST(7)

    End Sub

    Private Sub InputbNewProject_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' Cleared on every show so a cancel from an earlier opening of this dialog does not carry
        ' over.
        gbNietReageren = False

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Tells the caller to ignore the grid selection.
        gbNietReageren = True

        Me.Close()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

    End Sub

End Class

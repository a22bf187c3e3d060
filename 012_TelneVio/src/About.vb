' Shows an About dialog that takes the main menu's icon, fills its title, caption and labels from
' numbered TEKST entries plus the software name and full version, and closes on OK.
Option Explicit On
Option Strict On

Public Class About

    Dim lsModusEnd, openFileName, folderName As String


    Private Sub About_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Icon = frmHoofdmenu.Icon
        Application.DoEvents()
        CenterToScreen()
        Application.DoEvents()

        ' Title reads as name, dash, TEKST(191), space, full version.
        lblTitle.Text = gsSoftwareNaam & " - " & TEKST(191) & " " & gsVersieFull

        Me.Text = TEKST(9)
        lblAdres.Text = TEKST(4274) & vbCrLf & vbCrLf
        ' TEKST(76) and TEKST(77) are joined by a blank line.
        Label1.Text = TEKST(76) & vbCrLf & vbCrLf
        Label1.Text += TEKST(77)

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Dim fileOpened As Boolean = False
End Class

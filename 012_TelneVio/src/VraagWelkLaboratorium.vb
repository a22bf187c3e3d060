' A dialog for choosing an entry from the lstLabos list, which reports the choice as OK or Cancel
' through DialogResult. On load it sets its size, takes the main menu's icon, centres itself and
' captions its buttons; once shown it clears gbNietReageren.
Imports System.Windows.Forms
Imports TelneVio.Opstarten

Public Class VraagWelkLaboratorium
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub VraagWelkLaboratorium_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Height = 310
        Me.Width = 537
        Me.Icon = Opstarten.frmHoofdmenu.Icon
        Application.DoEvents()

        CenterToScreen()
        Application.DoEvents()

        ' The button captions come from TEKST entries 8 and 7, not from the designer text.
        btnOK.Text = TEKST(8)
        btnCancel.Text = TEKST(7)
    End Sub
    Private Sub VraagWelkLaboratorium_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        gbNietReageren = False
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' When the dialog is shown with ShowDialog, setting DialogResult alone closes it, so no
        ' Close call is needed.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub lstLabos_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstLabos.DoubleClick
        ' A double-click confirms the selected item the same way as pressing OK.
        btnOK_Click(sender, e)
    End Sub

    Private Sub lstLabos_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstLabos.SelectedIndexChanged

    End Sub

End Class

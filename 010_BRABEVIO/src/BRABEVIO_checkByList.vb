''' <summary>
''' Dialog of MatchLAVSEnum: shows a value that is missing from a LAVS value list and lets the user
''' pick the list value to use (OK) or cancel; the check box asks to keep the choice in the local list.
''' </summary>
Public Class BRABEVIO_checkByList
    Inherits System.Windows.Forms.Form

    Friend WithEvents RichTextBox1 As New System.Windows.Forms.RichTextBox
    Friend WithEvents ListBox1 As New System.Windows.Forms.ListBox
    Friend WithEvents Button1 As New System.Windows.Forms.Button
    Friend WithEvents Button2 As New System.Windows.Forms.Button
    Friend WithEvents Button3 As New System.Windows.Forms.Button
    Friend WithEvents Button4 As New System.Windows.Forms.CheckBox

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(420, 380)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.RichTextBox1.SetBounds(10, 10, 400, 60)
        Me.RichTextBox1.ReadOnly = True
        Me.ListBox1.SetBounds(10, 80, 400, 220)
        Me.Button4.SetBounds(10, 305, 400, 24)
        Me.Button1.SetBounds(10, 340, 120, 28)
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button2.SetBounds(150, 340, 120, 28)
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button3.SetBounds(290, 340, 120, 28)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {RichTextBox1, ListBox1, Button4, Button1, Button2, Button3})
        Me.AcceptButton = Button1
        Me.CancelButton = Button2
    End Sub

End Class

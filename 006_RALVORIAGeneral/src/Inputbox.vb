''' <summary>
''' Modal text input dialog of RALVORIA_General_Functions.InputBox. OK or Enter closes it with the
''' text kept; Cancel clears the text first.
''' </summary>
Public Class Inputbox
    ''' <summary>
    ''' Optional: while fc is Nothing, the focus handlers skip both keyboard calls, so the dialog
    ''' works without the on-screen keyboard.
    ''' </summary>
    Friend fc As RALVORIA_General_Functions
    ''' <summary>
    ''' Passed unchanged to ShowKeyboard and HideKeyboard on every focus change; set both before
    ''' showing, because Load already gives the textbox focus.
    ''' </summary>
    Public ShowKeyboardDynamically As String = "0"
    Public DirTabTipKeyboard As String = ""

    Public Function GetQuestionLabel() As Label
        Return lblQuestion
    End Function

    Public Function GetAnswerTextBox() As TextBox
        Return txtAnswer
    End Function

    Private Sub Inputbox_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        CenterToParent()
        ' Puts the caret after any answer filled in beforehand, so typing adds to it.
        txtAnswer.SelectionStart = txtAnswer.Text.Length
        txtAnswer.Focus()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Cleared before closing, so a caller reading the answer after Cancel gets empty text.
        txtAnswer.Text = ""
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtAnswer_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtAnswer.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then
            ' Handled stops the Enter key from reaching the textbox, and the dialog then closes
            ' exactly as through OK.
            e.Handled = True
            btnOK_Click(sender, e)
        End If
    End Sub

    Private Sub txtAnswer_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtAnswer.GotFocus
        If Not IsNothing(fc) Then fc.ShowKeyboard(ShowKeyboardDynamically, False, DirTabTipKeyboard)
    End Sub

    Private Sub txtAnswer_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtAnswer.LostFocus
        If Not IsNothing(fc) Then fc.HideKeyboard(ShowKeyboardDynamically, False)
    End Sub
End Class

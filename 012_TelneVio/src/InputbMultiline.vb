''' <summary>
''' Dialog that asks a question and collects a typed answer. Load sizes and centres the form, moves
''' the answer box and buttons below the question according to how many lines the question needs,
''' and then starts Timer1 so focus moves to the answer box once the form is up. KeyPress and
''' TextChanged keep '|' and '#' out of the answer, and a "1" in lblAlleenGetallen limits typing to
''' digits and backspace. On any close, the trimmed answer is stored in gsRetourInputBox.
''' </summary>
Public Class InputbMultiline
  Private Sub Inputb_Closing(ByVal sender As Object, _
                     ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    gsRetourInputBox = Trim(txtAnswer.Text)
  End Sub
  Private Sub InputbMultiline_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.Height = 277
    Me.Width = 700
    Me.Icon = frmHoofdmenu.Icon
    Application.DoEvents()
    Me.CenterToParent()
    Application.DoEvents()
    If Me.lblQuestion.Text <> "" Then
      'Als de lengte van label1.Text kleiner is dan lengte van lblQuestion
      'dan maar één regel
      ' ==> BEGIN
      Label1.Text = lblQuestion.Text
      ' Label1's width, compared with lblQuestion's, estimates the number of lines. For example,
      ' 1.5 times the width takes the second branch and puts the box 60 below the question, and
      ' three widths or more stop at 100.
      If Label1.Width < lblQuestion.Width Then
        txtAnswer.Top = lblQuestion.Top + 40
      ElseIf Label1.Width < lblQuestion.Width * 2 Then
        txtAnswer.Top = lblQuestion.Top + 60
      ElseIf Label1.Width < lblQuestion.Width * 3 Then
        txtAnswer.Top = lblQuestion.Top + 80
      Else
        txtAnswer.Top = lblQuestion.Top + 100
      End If
      ' <== END
      Button1.Top = txtAnswer.Top + txtAnswer.Height + 10
      btnCancel.Top = Button1.Top
      Me.Height = (Button1.Top + Button1.Height) + 40
    End If
    Timer1.Enabled = True
    Application.DoEvents()
  End Sub
  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    Close()
  End Sub

  Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
    ' The timer is disabled first, so the focus call runs only once.
    Timer1.Enabled = False
    Application.DoEvents()
    txtAnswer.Focus()
    Application.DoEvents()
  End Sub
  Private Sub txtAnswer_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAnswer.GotFocus
    ShowKeyboard("")
  End Sub


  Private Sub txtAnswer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAnswer.KeyPress
    Dim char_key As Integer
    char_key = Asc(e.KeyChar)
    ' Enter is swallowed here, so it never adds a line break.
    If char_key = Keys.Enter Then
      e.Handled = True
    Else
      If Me.lblAlleenGetallen.Text = "1" Then
        If Char.IsNumber(e.KeyChar) <> True Then
          If e.KeyChar = vbBack Then
            e.Handled = False
          Else
            e.Handled = True
          End If
        End If
      End If
      If e.KeyChar = "|" Or e.KeyChar = "#" Then
        e.Handled = True
      End If
    End If
  End Sub
  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' The text is cleared first, so the Closing handler stores an empty answer.
    Me.txtAnswer.Text = ""
    Me.Close()
  End Sub

  Private Sub txtAnswer_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAnswer.LostFocus

  End Sub

  Private Sub txtAnswer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAnswer.TextChanged
    Dim xComponentTextBox As TextBox
    xComponentTextBox = DirectCast(sender, TextBox)

    ' Pasted text bypasses KeyPress, so both characters are stripped here too. The reassignments
    ' raise this event again, and that second pass finds nothing left to remove.
    If xComponentTextBox.Text.IndexOf("|") > -1 Or _
       xComponentTextBox.Text.IndexOf("#") > -1 Then
      xComponentTextBox.Text = xComponentTextBox.Text.Replace("|", "")
      xComponentTextBox.Text = xComponentTextBox.Text.Replace("#", "")
      xComponentTextBox.SelectionStart = xComponentTextBox.Text.Length
    End If
  End Sub
End Class

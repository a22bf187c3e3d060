''' <summary>
''' Prompt dialog that shows a question above a combo box and reports OK or Cancel through
''' DialogResult. On load it copies the question into Label1, uses that label's width to push the
''' combo box and buttons down, and fits the form height to them. A one-shot timer then moves focus
''' to the combo box. Focus entering and leaving the combo box calls ShowKeyboard and HideKeyboard,
''' and key presses there filter characters and treat Enter as OK.
''' </summary>
Public Class InputbKeuzelijst

    Private Sub InputbKeuzelijst_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

    End Sub

    Private Sub InputbKeuzelijst_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Fixed starting size; the height is recomputed below whenever a question text is set.
        Me.Height = 175
        Me.Width = 700


        Me.Icon = frmHoofdmenu.Icon
        Application.DoEvents()
        Me.CenterToParent()
        Application.DoEvents()


        If Not Me.lblQuestion.Text = "" Then
            Me.Label1.Text = Me.lblQuestion.Text
            ' Label1 carries the same text as lblQuestion, so its width is compared with
            ' lblQuestion's to choose a gap: under one width +40, under two +60, under three +80,
            ' otherwise +100; for example 900 against 500 gives +60.
            If Me.Label1.Width < Me.lblQuestion.Width Then
                Me.cmbAnswer.Top = Me.lblQuestion.Top + 40
            ElseIf Me.Label1.Width < Me.lblQuestion.Width * 2 Then
                Me.cmbAnswer.Top = Me.lblQuestion.Top + 60
            ElseIf Me.Label1.Width < Me.lblQuestion.Width * 3 Then
                Me.cmbAnswer.Top = Me.lblQuestion.Top + 80
            Else
                Me.cmbAnswer.Top = Me.lblQuestion.Top + 100
            End If

            Me.Button1.Top = Me.cmbAnswer.Top + 45
            Me.btnCancel.Top = Me.Button1.Top

            ' Form height follows the buttons: with lblQuestion.Top 10 and a +60 gap, the combo
            ' sits at 70, the buttons at 115, and a 23-high button gives a height of 178.
            Me.Height = Me.Button1.Top + Me.Button1.Height + 40
        End If


        ' Focus is set from the timer rather than here, after this load handler has returned.
        Me.Timer1.Enabled = True

        Application.DoEvents()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabled first so the tick runs only once.
        Me.Timer1.Enabled = False
        Application.DoEvents()
        Me.cmbAnswer.Focus()
        Application.DoEvents()
    End Sub

    Private Sub txtAnswer_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowKeyboard("")
    End Sub

    Private Sub txtAnswer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim keyascii As Integer = Asc(e.KeyChar)

        If keyascii = Keys.Enter Then
            Button1_Click(sender, e)
        Else
            If Me.lblAlleenGetallen.Text = "1" Then
                If Char.IsNumber(e.KeyChar) = False Then
                    If e.KeyChar = Microsoft.VisualBasic.vbBack Then   'Only need to do this if you think the user may make a mistake
                        e.Handled = False
                    Else
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Clears the answer so a cancelled prompt leaves empty combo text behind.
        Me.cmbAnswer.Text = ""
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub txtAnswer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub cmbAnswer_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAnswer.GotFocus
        ShowKeyboard("cmbanswer")
    End Sub

    Private Sub cmbAnswer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbAnswer.KeyPress
        ' Pipe and hash are always swallowed, because no later branch sets Handled back to False
        ' for them.
        If (CStr(e.KeyChar) = "|" Or CStr(e.KeyChar) = "#") Then
            e.Handled = True
        End If
        Dim keyascii As Integer = Asc(e.KeyChar)

        ' Enter arrives as character code 13, which equals Keys.Enter, and accepts the prompt as
        ' if Button1 were clicked.
        If keyascii = Keys.Enter Then
            Button1_Click(sender, e)
        Else
            ' When lblAlleenGetallen holds "1", every non-digit except backspace is rejected.
            If Me.lblAlleenGetallen.Text = "1" Then
                If Char.IsNumber(e.KeyChar) = False Then
                    If e.KeyChar = Microsoft.VisualBasic.vbBack Then   'Only need to do this if you think the user may make a mistake
                        e.Handled = False
                    Else
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub cmbAnswer_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles cmbAnswer.Layout

    End Sub

    Private Sub cmbAnswer_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAnswer.LostFocus
        HideKeyboard("cmbanswer")
    End Sub

    Private Sub cmbAnswer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAnswer.SelectedIndexChanged

    End Sub

    Private Sub cmbAnswer_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAnswer.SizeChanged

    End Sub


End Class

' Shows a question dialog whose answer comes from a combo box, with an on-screen keyboard tied to
' that box. On load it builds the general-functions helper, sizes and centers the form, moves the
' combo and buttons down for longer question text, then starts a timer that focuses the combo.
' Focusing the combo shows the keyboard and losing focus hides it, both using KeyboardID and
' KeyboardType, so those setters must be called before the form is shown. OK and Return close the
' dialog with OK. Cancel empties the combo text and closes with Cancel.
Imports RALVORIA.General
Namespace Global.AnswerPrompt
    Partial Friend Class QuestionForm
        Dim fc As RALVORIA.General.RALVORIA_General_Functions
        ''' <summary>
        ''' Starts as a translated resource string until AnswerText replaces it. The value goes to
        ''' both ShowKeyboard and HideKeyboard.
        ''' </summary>
        Dim KeyboardID As String = StringResources.Translate(11354)
        Dim KeyboardType As String
        ''' <summary>
        ''' Defaults to True, so typing in the combo is blocked unless RestrictKeys is set to False.
        ''' </summary>
        Dim Type_Check As Boolean = True

        ''' <summary>
        ''' Despite its name, this stores the keyboard id passed to the helper, not the combo text.
        ''' </summary>
        Public WriteOnly Property AnswerText() As String
            Set(ByVal value As String)
                KeyboardID = value
            End Set
        End Property

        Public WriteOnly Property KeyboardCaption() As String
            Set(ByVal value As String)
                KeyboardType = value
            End Set
        End Property

        Public WriteOnly Property RestrictKeys() As Boolean
            Set(ByVal value As Boolean)
                Type_Check = value
            End Set
        End Property

        ''' <summary>
        ''' Lets the caller set the question text and fill the combo before showing the form. Load
        ''' reads lblQuestion.Text to lay out the form.
        ''' </summary>
        Public Function GetQuestionLabel() As Label
            Return lblQuestion
        End Function

        Public Function GetAnswerComboBox() As ComboBox
            Return cmbAnswer
        End Function

        ''' <summary>
        ''' Method forms of the write-only properties, for callers that prefer calls to assignments.
        ''' </summary>
        Public Sub SetRestrictKeys(ByVal value As Boolean)
            RestrictKeys = value
        End Sub

        Public Sub SetAnswerText(ByVal value As String)
            AnswerText = value
        End Sub

        Public Sub SetKeyboardCaption(ByVal value As String)
            KeyboardCaption = value
        End Sub

        Public Sub New()
            MyBase.New()

            'This call is required by the Windows Form Designer.
            InitializeComponent()
        End Sub

        Private Sub Dialogs_Quad_Combo_Box_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
            'This need to be done here to show the form, you need it.
            Height = 175
            Width = 700

            Dim Network_OK As Boolean
            fc = New RALVORIA.General.RALVORIA_General_Functions(StringResources.Translate(11824), Network_OK)

            ' Unless the helper's constructor sets Network_OK to True, the rest of load is
            ' skipped, including the layout and the timer that focuses the combo.
            If Not Network_OK = True Then Exit Sub

            Me.Icon = Me.Icon
            Application.DoEvents() 'let windows update first
            CenterToParent()
            Application.DoEvents() 'let windows update first

            ' Label1 gets the same font and text, and its width is compared with lblQuestion's as
            ' a rough count of wrapped lines. For example, 250 against 200 is under 400, so the
            ' combo goes 60 below the label.
            If Not lblQuestion.Text = "" Then
                Label1.Font = lblQuestion.Font
                Label1.Text = lblQuestion.Text

                If Label1.Width < lblQuestion.Width Then
                    cmbAnswer.Top = lblQuestion.Top + 40
                ElseIf Label1.Width < lblQuestion.Width * 2 Then
                    cmbAnswer.Top = lblQuestion.Top + 60
                ElseIf Label1.Width < lblQuestion.Width * 3 Then
                    cmbAnswer.Top = lblQuestion.Top + 80
                Else
                    cmbAnswer.Top = lblQuestion.Top + 100
                End If

                Button1.Top = cmbAnswer.Top + 45
                btnCancel.Top = Button1.Top

                ' The form ends 40 pixels below the buttons, so it grows with the question.
                Height = Button1.Top + Button1.Height + 40
            End If

            ' Focus is set from the timer rather than here, so it happens after the form has
            ' finished showing.
            Timer1.Enabled = True
            Application.DoEvents()
        End Sub

        Private Sub Button1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button1.Click
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End Sub

        Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
            Timer1.Enabled = False
            Application.DoEvents()
            cmbAnswer.Focus()
            Application.DoEvents()
        End Sub

        Private Sub Keyboard_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
            fc.ShowKeyboard(KeyboardID, False, KeyboardType)
        End Sub

        Private Sub cmbAnswer_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
            If Asc(eventArgs.KeyChar) = System.Windows.Forms.Keys.Return Then
                Button1_Click(eventSender, eventArgs)
            ElseIf Type_Check Then
                If eventArgs.KeyChar = Microsoft.VisualBasic.Chr(System.Windows.Forms.Keys.Back) Then
                    eventArgs.Handled = False
                Else
                    eventArgs.Handled = True
                End If
            End If
        End Sub

        Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
            ' Clearing the text means a caller reading the combo after Cancel gets an empty
            ' string.
            cmbAnswer.Text = ""
            DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End Sub

        Private Sub cmbAnswer_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        End Sub

        ''' <summary>
        ''' Shows the keyboard on every focus arrival, including the one caused by the timer.
        ''' </summary>
        Private Sub cmbAnswer_GotFocus_1(ByVal sender As Object, ByVal e As EventArgs) Handles cmbAnswer.GotFocus
            fc.ShowKeyboard(KeyboardID, False, KeyboardType)
        End Sub

        Private Sub cmbAnswer_KeyPress_1(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cmbAnswer.KeyPress
            ' The two translated characters are always swallowed, even when Type_Check is False.
            If e.KeyChar = StringResources.Translate(11866) Or e.KeyChar = StringResources.Translate(11872) Then e.Handled = True
            ' Return goes through the OK handler, so it sets DialogResult OK and closes.
            If Asc(e.KeyChar) = System.Windows.Forms.Keys.Return Then
                Button1_Click(sender, e)
            ElseIf Type_Check Then
                ' With restriction on, only Backspace reaches the combo, so answers come from
                ' picking list items.
                If e.KeyChar = Microsoft.VisualBasic.Chr(System.Windows.Forms.Keys.Back) Then
                    e.Handled = False
                Else
                    e.Handled = True
                End If
            End If
        End Sub

        Private Sub cmbAnswer_layout(ByVal sender As Object, ByVal e As LayoutEventArgs) Handles cmbAnswer.Layout

        End Sub

        Private Sub cmbAnswer_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles cmbAnswer.LostFocus
            ' Uses the same id as ShowKeyboard so the matching keyboard is hidden.
            fc.HideKeyboard(KeyboardID, False)
        End Sub

        Private Sub cmbAnswer_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbAnswer.SelectedIndexChanged

        End Sub

        Private Sub cmbAnswer_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbAnswer.SizeChanged

        End Sub
    End Class
End Namespace

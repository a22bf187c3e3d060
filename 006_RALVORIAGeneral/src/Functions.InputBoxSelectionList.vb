Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class RALVORIA_General_Functions

    ''' <summary>
    ''' Asks the user to pick or type an answer in a combo box on the AnswerPrompt question form and
    ''' returns the combo text. OnlySelection is passed to SetRestrictKeys, and the keyboard
    ''' settings go through SetAnswerText and SetKeyboardCaption. The cursor is saved, set to the
    ''' default for the dialog and restored afterwards, as in InputBox.
    ''' </summary>
    Public Overridable Function InputBoxSelectionList(ByVal Selections() As String, ByVal DefaultValue As String, ByVal Title As String, ByVal Prompt As String, Optional ByVal ShowKeyboardDynamically As String = "0", Optional ByVal DirTabTipKeyboard As String = "", Optional ByVal OnlySelection As Boolean = True, Optional ByVal FontCombobox As Font = Nothing, Optional ByRef FormParent As Form = Nothing) As String
        Dim lCursor As Cursor
        Dim lfQuestion As AnswerPrompt.QuestionForm
        Dim lsAnswer As String
        If IsActivated = False Then Return ""
        ' With OnlySelection and fewer than two choices there is nothing to pick, so the single
        ' non-empty entry is returned directly, or an empty string, without showing a form.
        If OnlySelection AndAlso IsNothing(Selections) = False AndAlso Selections.Length < 2 Then
            If IsNothing(Selections) = False AndAlso Selections.Length > 0 AndAlso IsNothing(Selections(0)) = False AndAlso Selections(0) <> "" Then
                Return Selections(0)
            Else
                Return ""
            End If
        End If
        lCursor = Cursor.Current
        Cursor.Current = Cursors.Default
        Application.DoEvents()
        lfQuestion = New AnswerPrompt.QuestionForm
        lsAnswer = ""
        With lfQuestion
            .Text = Title
            .GetQuestionLabel().Text = Prompt
            .SetRestrictKeys(OnlySelection)
            .SetAnswerText(ShowKeyboardDynamically)
            .SetKeyboardCaption(DirTabTipKeyboard)
            If Not IsNothing(FontCombobox) Then
                Try
                    .GetAnswerComboBox().Font = FontCombobox
                Catch ex As Exception
                End Try
            End If
            With .GetAnswerComboBox().Items
                .Clear()
                ' Blank and Nothing entries are not offered in the list.
                For i As Integer = 0 To Selections.Length - 1
                    If IsNothing(Selections(i)) = False AndAlso Selections(i).Trim <> "" Then .Add(Selections(i))
                Next
            End With
            .GetAnswerComboBox().Text = ""
            If IsNothing(DefaultValue) = False AndAlso DefaultValue <> "" Then
                Try
                    .GetAnswerComboBox().Text = DefaultValue
                Catch ex As Exception
                End Try
            End If
            .BringToFront()
            ' With a parent, the dialog is owned by it and centred on it; without one, the form
            ' keeps its own start position.
            If Not IsNothing(FormParent) Then
                .StartPosition = FormStartPosition.CenterParent
                .ShowDialog(FormParent)
            Else
                .ShowDialog()
            End If
            ' The combo text is returned whatever the dialog result, including a value typed when
            ' OnlySelection is False.
            lsAnswer = .GetAnswerComboBox().Text
        End With
        lfQuestion.Dispose()
        lfQuestion = Nothing
        Cursor.Current = lCursor
        Application.DoEvents()
        Return lsAnswer
    End Function

End Class

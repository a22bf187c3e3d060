' Shows the library's Inputbox form modally and returns the text left in its answer box. The
' cursor in use is saved, set to the default while the dialog is open, and restored afterwards;
' DoEvents lets each cursor change show. The form receives this instance through fc together with
' the keyboard settings. The answer box starts empty and gets DefaultValue only when that value
' isn't empty.
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class RALVORIA_General_Functions

    Public Overridable Function InputBox(ByVal DefaultValue As String, ByVal Title As String, ByVal Prompt As String, Optional ByVal ShowKeyboardDynamically As String = "0", Optional ByVal DirTabTipKeyboard As String = "", Optional ByVal FontTextbox As Font = Nothing) As String
        Dim lCursor As Cursor
        Dim lfInput As Global.RALVORIA.General.Inputbox
        Dim lsAnswer As String
        If IsActivated = False Then Return ""
        lCursor = Cursor.Current
        Cursor.Current = Cursors.Default
        Application.DoEvents()
        lfInput = New Global.RALVORIA.General.Inputbox
        lsAnswer = ""
        With lfInput
            .fc = Me
            .Text = Title
            .GetQuestionLabel().Text = Prompt
            .ShowKeyboardDynamically = ShowKeyboardDynamically
            .DirTabTipKeyboard = DirTabTipKeyboard
            If Not IsNothing(FontTextbox) Then
                Try
                    .GetAnswerTextBox().Font = FontTextbox
                Catch ex As Exception
                End Try
            End If
            .GetAnswerTextBox().Text = ""
            If IsNothing(DefaultValue) = False AndAlso DefaultValue <> "" Then
                Try
                    .GetAnswerTextBox().Text = DefaultValue
                Catch ex As Exception
                End Try
            End If
            .BringToFront()
            .ShowDialog()
            ' Read after ShowDialog returns and before Dispose; the text is returned whatever the
            ' dialog result, so a cancelled dialog still returns what was typed.
            lsAnswer = .GetAnswerTextBox().Text
        End With
        lfInput.Dispose()
        lfInput = Nothing
        Cursor.Current = lCursor
        Application.DoEvents()
        Return lsAnswer
    End Function

End Class

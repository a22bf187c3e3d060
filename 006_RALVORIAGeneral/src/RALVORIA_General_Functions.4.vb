' Keeps two resource characters out of user input. CheckPipeAndHashInText removes them from a
' TextBox or ComboBox passed as sender and moves the caret to the end.
' CheckPipeAndHashInCharacters rejects them while they are being typed. The sender is tried as a
' TextBox first, then as a ComboBox; any other control is left alone.
Imports System.Windows.Forms

Partial Public Class RALVORIA_General_Functions

    Public Overridable Sub CheckPipeAndHashInText(ByRef sender As Object)
        Dim lbDone As Boolean = False
        Dim txtBox As TextBox
        Dim lsText As String
        Dim cboBox As ComboBox
        Dim lsComboText As String
        If IsNothing(sender) Then Exit Sub
        Try
            txtBox = Nothing
            ' A sender that isn't a TextBox makes CType throw, which leaves lbDone False; that is
            ' how a ComboBox reaches the second block.
            txtBox = CType(sender, TextBox)
            lsText = txtBox.Text
            If lsText.IndexOf(StringResources.GetString(8148)) > -1 Or lsText.IndexOf(StringResources.GetString(8154)) > -1 Then
                Try
                    lsText = lsText.Replace(StringResources.GetString(8160), "")
                    lsText = lsText.Replace(StringResources.GetString(8166), "")
                    txtBox.Text = lsText
                    ' Replacing the text moves the caret, so it is put back at the end of the
                    ' remaining text.
                    txtBox.SelectionStart = txtBox.Text.Length
                Catch ex As Exception
                End Try
            End If
            lbDone = True
        Catch ex As Exception
        End Try
        If Not lbDone Then
            Try
                cboBox = Nothing
                cboBox = CType(sender, ComboBox)
                lsComboText = cboBox.Text
                If lsComboText.IndexOf(StringResources.GetString(8172)) > -1 Or lsComboText.IndexOf(StringResources.GetString(8178)) > -1 Then
                    Try
                        lsComboText = lsComboText.Replace(StringResources.GetString(8184), "")
                        lsComboText = lsComboText.Replace(StringResources.GetString(8190), "")
                        cboBox.Text = lsComboText
                        cboBox.SelectionStart = cboBox.Text.Length
                    Catch ex As Exception
                    End Try
                End If
                lbDone = True
            Catch ex As Exception
            End Try
        End If
    End Sub

    Public Overridable Sub CheckPipeAndHashInCharacters(ByRef e As KeyPressEventArgs)
        ' Setting Handled stops the typed character from being entered in the control.
        If e.KeyChar = StringResources.GetString(8196) Or e.KeyChar = StringResources.GetString(8202) Then e.Handled = True
    End Sub

End Class

Imports ReportTexts

Namespace App.Dialogs
Partial Module MessageBuilder

    ''' <summary>
    ''' Passes the wording of a numbered message on to ReportBuilder.ShowMessage: the message table of
    ''' BuildMessage where it holds the id, else that of BuildDialog.
    ''' </summary>
    Public Sub ShowMessage(ByVal messageId As Integer, ByVal text1 As String, ByVal text2 As String, ByVal text3 As String)
        Dim content As DialogContent = BuildMessage(messageId, text1, text2, text3)
        If content.Description = "" Then content = BuildDialog(messageId, text1, text2, text3)
        ReportBuilder.ShowMessage(content.Description, content.Order, content.Name)
    End Sub

    Public Sub ShowValidationMessage(ByVal messageId As Integer, ByVal text1 As String, ByVal text2 As String, ByVal text3 As String)
        ShowMessage(messageId, text1, text2, text3)
    End Sub

    Public Sub ShowSoftwareError(ByVal messageId As Integer, ByVal text1 As String, ByVal text2 As String, ByVal text3 As String)
        ShowMessage(messageId, text1, text2, text3)
    End Sub

End Module
End Namespace

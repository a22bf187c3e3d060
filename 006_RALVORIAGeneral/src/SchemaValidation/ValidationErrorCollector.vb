' Gathers XML schema validation errors. HandleValidationEvent fits the ValidationEventHandler
' signature and keeps only Error-severity events, so warnings are dropped. GetErrorMessages then
' returns their messages.
Imports RALVORIA.General
Imports System.Xml.Schema

Namespace Global.SchemaValidation
Friend Class ValidationErrorCollector

    Private m_Errors As List(Of ValidationEventArgs)

    Public Sub New()
        m_Errors = New List(Of ValidationEventArgs)
    End Sub

    Public Sub HandleValidationEvent(ByVal sender As Object, ByVal e As ValidationEventArgs)
        If e.Severity = XmlSeverityType.Error Then m_Errors.Add(e)
    End Sub

    Public Function GetErrorMessages() As String()
        Dim nCount As Integer
        Dim sMessages() As String

        If m_Errors.Count <> 0 Then
            sMessages = New String() {}
            nCount = 0
            For Each oArgs As ValidationEventArgs In m_Errors
                nCount += 1
                ' nCount rises before each ReDim, so messages land at indices 1 to n and index 0
                ' stays Nothing; two errors give a three-element array. With no errors the result
                ' is Nothing.
                ReDim Preserve sMessages(nCount)
                sMessages(nCount) = oArgs.Message
            Next
            Return sMessages
        Else
            Return Nothing
        End If
    End Function

End Class
End Namespace

' Returns field number Field, counted from 1, of Record after splitting it on a resource
' separator, trimmed; Field is numeric text such as "2". A number past the end or below 1,
' non-numeric text, a Record of Nothing or an inactive instance gives an empty string.
Partial Public Class RALVORIA_General_Functions

    Public Overridable Function GetField(ByVal Record As String, ByVal Field As String) As String
        Dim lsFields() As String
        If IsActivated = False Then Return ""
        If IsNothing(Record) Then Return ""
        lsFields = Split(Record, StringResources.GetString(5036))
        Try
            Return lsFields(CInt(Field - 1)).Trim
        Catch ex As Exception
            Return ""
        End Try
    End Function

End Class

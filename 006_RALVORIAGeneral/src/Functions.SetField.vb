' Puts Value into field number Field, counted from 1, of Record after splitting it on separator S.
' Resource text is removed from Value first, and the array is grown when Field is past the end.
' The record is rebuilt with S after every field; the last field is dropped when it is empty. For
' example, "aSbS" with field 5 set to x gives "aSbSSSxS". A Record or Value of Nothing, or a Field
' below 1, clears Record.
Partial Public Class RALVORIA_General_Functions

    Public Overridable Sub SetField(ByRef Record As String, ByVal Field As Integer, ByVal Value As String)
        Dim lsFields() As String
        Dim lsRecord As String
        Dim i As Integer
        If IsActivated = False Then Exit Sub
        If IsNothing(Record) OrElse IsNothing(Value) OrElse IsNothing(Field) OrElse Field < 1 Then
            Record = ""
        Else
            Value = Value.Replace(StringResources.GetString(5042), "")
            lsFields = Split(Record, StringResources.GetString(5048))
            If lsFields.Length < Field Then ReDim Preserve lsFields(Field)
            Try
                lsFields(Field - 1) = Value
                lsRecord = ""
                For i = 1 To lsFields.Length
                    If i < lsFields.Length Or i = lsFields.Length And lsFields(i - 1) <> "" Then lsRecord = lsRecord & lsFields(i - 1) & StringResources.GetString(5054)
                Next
                Record = lsRecord
            Catch ex As Exception
            End Try
        End If
    End Sub

End Class

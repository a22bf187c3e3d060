Namespace App.Configuration
Partial Module ConfigFileReader

    ''' <summary>
    ''' The collected list as the output list; listState is the list kind (0 for all callers).
    ''' </summary>
    Public Sub BuildListOutput(ByRef list As String, ByRef outputList As String, ByRef listState As Short)
        outputList = list
    End Sub

    ''' <summary>
    ''' text is the chosen list; found tells whether it holds any text.
    ''' </summary>
    Public Sub ExtractTaggedText(ByRef source As String, ByRef text As String, ByRef found As Boolean)
        text = Trim(source)
        found = text <> ""
    End Sub

    ''' <summary>
    ''' Finds the two separators of a day-month-year text. isRecognized is "True" only when both are
    ''' there with a part before, between and after them.
    ''' </summary>
    Public Sub FindDateSeparators(ByRef text As Object, ByRef isRecognized As String, ByRef separator As String, ByRef firstPos As Integer, ByRef secondPos As Integer)
        firstPos = 0
        secondPos = 0
        If separator <> "" Then firstPos = InStr(CStr(text), separator)
        If firstPos > 0 Then secondPos = InStr(firstPos + 1, CStr(text), separator)
        isRecognized = CStr(firstPos > 1 And secondPos > firstPos + 1 And secondPos < Len(CStr(text)))
    End Sub

    ''' <summary>
    ''' Collects the dates in text, in the list form BuildDateReport splits; found tells whether any.
    ''' </summary>
    Private Sub CollectDates(ByVal text As String, ByRef dates As String, ByRef found As Boolean)
        dates = ""
        For Each word As String In Split(Trim(text), " ")
            If word <> "" AndAlso IsDate(word) Then
                If dates <> "" Then dates = dates & StringTable.StringTable.GetString(626)
                dates = dates & word
            End If
        Next
        found = dates <> ""
    End Sub

    Public Sub SplitNoseEnd(ByRef heading As String, ByRef dates As String, ByRef found As Boolean)
        CollectDates(heading, dates, found)
    End Sub

    Public Sub GetStandard(ByRef standard As String, ByRef dates As String, ByRef found As Boolean)
        CollectDates(standard, dates, found)
    End Sub

End Module
End Namespace

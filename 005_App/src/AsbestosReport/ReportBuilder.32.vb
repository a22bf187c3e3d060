Imports AsbestosReportTools
Imports LookupTables

Namespace AsbestosReport
Partial Module ReportBuilder

    ''' <summary>
    ''' The heading records WriteReport walks (fields split on Chr(16)), 1 to NoHeader.
    ''' </summary>
    Public HeadArray() As String
    Public NoHeader As Integer

    ''' <summary>
    ''' The group of a code list that ResolveCodeEntry gave: its first code.
    ''' </summary>
    Public Function GetCodeGroup(ByVal codes As String) As String
        Return ZalroRel.General.GetField(codes, "1")
    End Function

    Public Function NormalizeCode(ByVal code As String) As String
        Return Trim(code)
    End Function

    ''' <summary>
    ''' Writes one entry block of the report body: each value that holds text, the value list of
    ''' WriteReportBody (values(1) to values(58)) included, goes out as one line.
    ''' </summary>
    Public Sub WriteEntryBlock(ByVal ParamArray parts() As Object)
        Dim flag As Boolean = StaticTables.WriteDraftOnDoc
        For Each part As Object In parts
            If TypeOf part Is String() Then
                For Each value As String In DirectCast(part, String())
                    If Trim(value) <> "" Then ReportHelpers.ProcessInputText(value, flag)
                Next
            ElseIf TypeOf part Is String AndAlso Trim(CStr(part)) <> "" Then
                ReportHelpers.ProcessInputText(CStr(part), flag)
            End If
        Next
    End Sub

End Module
End Namespace

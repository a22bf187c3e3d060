Namespace ConfigStrings
''' <summary>
''' Accessor of the library's hidden strings. Their table is not in the project, so each call
''' returns the number it is given, as text.
''' </summary>
Friend Module StringTable

    Public Function GetString(ByVal Number As Integer) As String
        Return Number.ToString
    End Function

End Module
End Namespace

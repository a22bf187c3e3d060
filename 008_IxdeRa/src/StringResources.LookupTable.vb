''' <summary>
''' Accessor of the part's hidden strings. Their table is not in the project, so each call returns
''' the number it is given, as text.
''' </summary>
Namespace StringResources

    Friend Class LookupTable

        Public Shared Function GetString(ByVal Number As Integer) As String
            Return Number.ToString
        End Function

        Public Shared Function LH0BeMRpkb(ByVal Number As Integer) As String
            Return Number.ToString
        End Function

    End Class

End Namespace

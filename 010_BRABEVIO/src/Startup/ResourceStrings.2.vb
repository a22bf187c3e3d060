''' <summary>
''' Accessor of the hidden strings that AssemblyResolver uses for its resource names. The strings
''' are not part of this library; it returns the number it is given.
''' </summary>
Friend Class ResourceStrings
    Friend Class StringTable
        Friend Shared Function GetString(ByVal piNummer As Integer) As String
            Return piNummer.ToString
        End Function
    End Class
End Class

''' <summary>
''' Accessor of the hidden strings that AssemblyResolver uses for its resource names. The strings
''' are not part of this library; it returns the number it is given.
''' </summary>
Friend Class XQoZbOpmFvcbmO7OYm
    Friend Class R1LYc0bcbblLkF9rhE
        Friend Shared Function GDECYJRRvQ(ByVal piNummer As Integer) As String
            Return piNummer.ToString
        End Function
    End Class
End Class

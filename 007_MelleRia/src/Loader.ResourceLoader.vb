' Accessor of the library's hidden strings. Their data is not in the project: each call returns
' the number it is given, as text.
Namespace Global.Loader

    Public Class ResourceLoader

        Public Shared Function DecryptString(ByVal Number As Integer) As String
            Return Number.ToString()
        End Function

    End Class

End Namespace

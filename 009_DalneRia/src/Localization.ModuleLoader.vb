''' <summary>
''' Accessor of the part's hidden strings. Their table is not in the project, so each call returns
''' the number it is given, as text.
''' </summary>
Namespace Global.Localization

    Friend Class ModuleLoader

        Public Shared Function GetStringById(ByVal Id As Integer) As String
            Return Id.ToString
        End Function

    End Class

End Namespace

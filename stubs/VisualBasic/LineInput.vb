' Stand-in for one member of Microsoft.VisualBasic as Mono's runtime has it: LineInput. Under Mono,
' Encoding.Default is UTF-8 with a byte order mark, so the files that the program writes through a
' StreamWriter with Encoding.Default begin with one (Windows' ANSI default writes none), and Mono's
' LineInput hands that mark on as the first character of the first line.
Friend Module VisualBasicLineInput

    Friend Function LineInput(ByVal FileNumber As Integer) As String
        LineInput = Microsoft.VisualBasic.FileSystem.LineInput(FileNumber)
        ' Compared as a character: a culture comparison ignores the zero-width mark, so StartsWith
        ' would find it at the start of every line and cut off each first character.
        If LineInput.StartsWith(ChrW(&HFEFF), StringComparison.Ordinal) Then LineInput = LineInput.Substring(1)
    End Function

End Module

' Stand-in for one member of Microsoft.VisualBasic as Mono's runtime has it: LineInput. Under Mono,
' Encoding.Default is UTF-8 with a byte order mark, so the files that the program writes through a
' StreamWriter with Encoding.Default begin with one (Windows' ANSI default writes none), and Mono's
' LineInput hands that mark on as the first character of the first line.
Friend Module VisualBasicLineInput

    Friend Function LineInput(ByVal FileNumber As Integer) As String
        LineInput = Microsoft.VisualBasic.FileSystem.LineInput(FileNumber)
        If LineInput.StartsWith(ChrW(&HFEFF)) Then LineInput = LineInput.Substring(1)
    End Function

End Module

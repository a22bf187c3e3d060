' Turns an integer index into display text. When IsBuilt is set, the number itself comes back as a
' string. Otherwise the text from Fragments is checked against one resource string, then has two
' resource-defined tokens replaced throughout.
Imports [Module] = System.Reflection.Module
Imports Wrd = Microsoft.Office.Interop.Word
Imports RALVORIA.Asbestos
Imports RALVORIA.General

Namespace App.Dialogs
Partial Module MessageBuilder
    Public Structure DialogContent
        Dim Name As String
        Dim Description As String
        Dim Order As Integer
    End Structure
    Public Function GetDisplayName(o As Integer) As String
        If IsBuilt Then Return o
        Dim p As Short
        Dim r As String = Fragments(o)
        ' Only the fragment is uppercased before comparing; a match yields an empty name.
        If UCase(r) = StringTable.StringTable.GetResourceText(266994) Then
            Return ""
        End If
        Do
            p = InStr(r, StringTable.StringTable.GetResourceText(267012))
            If p > 0 Then
                ' Rebuilds the string around the first match, dropping six characters from its
                ' start; repeats until no match remains.
                r = Left(r, p - 1) & StringTable.StringTable.GetResourceText(267028) & Mid(r, p + 6)
            Else
                Exit Do
            End If
        Loop
        Do
            p = InStr(r, StringTable.StringTable.GetResourceText(267036))
            If p > 0 Then
                ' Same as above, but dropping seven characters per match.
                r = Left(r, p - 1) & StringTable.StringTable.GetResourceText(267054) & Mid(r, p + 7)
            Else
                Exit Do
            End If
        Loop
        Return r
    End Function
End Module
End Namespace

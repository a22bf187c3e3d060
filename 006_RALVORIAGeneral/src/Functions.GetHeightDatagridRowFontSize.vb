' Maps a font size in points to a grid row height in pixels using a fixed table. Each whole size
' from 12 to 24 has its own height, and any size above 24 gets 48. Everything else gets 22,
' including sizes below 12 and fractional sizes between 12 and 24 such as 12.5, because Font.Size
' is a Single and only exact whole values match a table entry.
Imports System.Drawing

Partial Public Class RALVORIA_General_Functions

    Public Overridable Function GetHeightDatagridRowFontSize(ByVal lfFontSize As Font) As Integer
        Dim liHeight As Integer = 22
        If lfFontSize.Size = 12 Then
            liHeight = 24
        ElseIf lfFontSize.Size = 13 Then
            liHeight = 27
        ElseIf lfFontSize.Size = 14 Then
            liHeight = 28
        ElseIf lfFontSize.Size = 15 Then
            liHeight = 30
        ElseIf lfFontSize.Size = 16 Then
            liHeight = 31
        ElseIf lfFontSize.Size = 17 Then
            liHeight = 33
        ElseIf lfFontSize.Size = 18 Then
            liHeight = 34
        ElseIf lfFontSize.Size = 19 Then
            liHeight = 35
        ElseIf lfFontSize.Size = 20 Then
            liHeight = 36
        ElseIf lfFontSize.Size = 21 Then
            liHeight = 38
        ElseIf lfFontSize.Size = 22 Then
            liHeight = 41
        ElseIf lfFontSize.Size = 23 Then
            liHeight = 43
        ElseIf lfFontSize.Size = 24 Then
            liHeight = 44
        ElseIf lfFontSize.Size > 24 Then
            liHeight = 48
        End If
        Return liHeight
    End Function

End Class

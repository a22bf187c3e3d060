' Parses a colour from text holding red, green and blue. Two resource replacements normalise the
' text before GetField takes fields 1 to 3 and CInt converts them. Result is True only when all
' three convert and none is negative. A value above 255 makes Color.FromArgb throw; the Catch then
' leaves Result False and returns an empty colour, as it does for empty or non-numeric input.
Imports System.Drawing

Partial Public Class RALVORIA_General_Functions

    Public Function GetColor(ByVal RGB As String, ByRef Result As Boolean) As Color
        Dim lColor As Color = Nothing
        Result = False
        Dim liBlue, liGreen, liRed As Integer
        Dim lsRGB As String = Replace(RGB, StringResources.GetString(10610), StringResources.GetString(10616))
        lsRGB = Replace(lsRGB, StringResources.GetString(10622), StringResources.GetString(10628))
        liRed = -1
        liGreen = -1
        liBlue = -1
        Try
            liRed = CInt(GetField(lsRGB, 1))
            liGreen = CInt(GetField(lsRGB, 2))
            liBlue = CInt(GetField(lsRGB, 3))
            If liRed > -1 And liGreen > -1 And liBlue > -1 Then
                lColor = Color.FromArgb(liRed, liGreen, liBlue)
                Result = True
            End If
        Catch ex As Exception
        End Try
        Return lColor
    End Function

End Class

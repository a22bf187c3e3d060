Namespace Global.RALVORIAGraphicsMarker

    ''' <summary>
    ''' One mark in image pixels, as a .GDT line: "1|kind|colour (ARGB)|pen width|x1|y1|x2|y2|text",
    ''' kind RECT, ELLIPSE, ARROW or TEXT (a text at x1, y1).
    ''' </summary>
    Friend Class GraphicMark

        ''' <summary>
        ''' Draw picks its branch by Kind, so a value other than RECT, ELLIPSE, ARROW or TEXT draws
        ''' nothing.
        ''' </summary>
        Public Kind As String = "RECT"
        Public Color As Color = Color.Red
        Public PenWidth As Integer = 3
        ''' <summary>
        ''' Coordinates are in image pixels, not screen pixels. The two corners may be in either
        ''' order, because Draw rebuilds the rectangle from them.
        ''' </summary>
        Public X1, Y1, X2, Y2 As Integer
        Public Text As String = ""

        Public Function ToLine() As String
            ' Line breaks in Text become spaces, so each mark stays on one .GDT line. The colour
            ' is written as a signed ARGB integer, so opaque red gives -65536.
            Return String.Join("|", New String() {"1", Kind, Color.ToArgb.ToString, PenWidth.ToString, X1.ToString, Y1.ToString, X2.ToString, Y2.ToString, Text.Replace(vbCr, " ").Replace(vbLf, " ")})
        End Function

        Public Shared Function FromLine(ByVal lsLine As String) As GraphicMark
            ' Splitting into at most 9 fields keeps any "|" inside the text as part of field 8.
            ' Field 0 is not read here, because ReadMarks only passes lines that start with "1|".
            ' Fields 2 to 7 must be present and hold whole numbers for CInt.
            Dim lsFields() As String = lsLine.Split(New Char() {"|"c}, 9)
            Dim lMark As New GraphicMark
            With lMark
                .Kind = lsFields(1)
                .Color = Color.FromArgb(CInt(lsFields(2)))
                .PenWidth = CInt(lsFields(3))
                .X1 = CInt(lsFields(4))
                .Y1 = CInt(lsFields(5))
                .X2 = CInt(lsFields(6))
                .Y2 = CInt(lsFields(7))
                If lsFields.Length > 8 Then .Text = lsFields(8)
            End With
            Return lMark
        End Function

        Public Sub Draw(ByVal lGraphics As Graphics)
            ' Taking the smaller corner and the absolute size means the drag direction does not
            ' matter. For example, x1 = 50 and x2 = 10 give X = 10 and Width = 40.
            Dim lRect As New Rectangle(Math.Min(X1, X2), Math.Min(Y1, Y2), Math.Abs(X2 - X1), Math.Abs(Y2 - Y1))
            Using lPen As New Pen(Color, PenWidth)
                Select Case Kind
                    Case "RECT"
                        lGraphics.DrawRectangle(lPen, lRect)
                    Case "ELLIPSE"
                        lGraphics.DrawEllipse(lPen, lRect)
                    Case "ARROW"
                        ' The head: two strokes of 5 pen widths at 25 degrees either side of the shaft.
                        lGraphics.DrawLine(lPen, X1, Y1, X2, Y2)
                        ' Atan2 gives the direction from the start to the tip, so subtracting cos
                        ' and sin steps back from the tip. For a rightward arrow with pen width 3,
                        ' each stroke ends about 13.6 px left of the tip and 6.4 px above or below
                        ' it.
                        Dim ldAngle As Double = Math.Atan2(Y2 - Y1, X2 - X1)
                        For Each ldSide As Double In New Double() {-0.44, 0.44}
                            lGraphics.DrawLine(lPen, X2, Y2, CSng(X2 - 5 * PenWidth * Math.Cos(ldAngle + ldSide)), CSng(Y2 - 5 * PenWidth * Math.Sin(ldAngle + ldSide)))
                        Next
                    Case "TEXT"
                        ' The pixel font is 6 pen widths high, so pen width 4 gives 24 px text. It
                        ' is drawn in image space, so it scales with the editor view.
                        Using lFont As New Font(FontFamily.GenericSansSerif, 6 * PenWidth, FontStyle.Bold, GraphicsUnit.Pixel), lBrush As New SolidBrush(Color)
                            lGraphics.DrawString(Text, lFont, lBrush, X1, Y1)
                        End Using
                End Select
            End Using
        End Sub

    End Class

End Namespace

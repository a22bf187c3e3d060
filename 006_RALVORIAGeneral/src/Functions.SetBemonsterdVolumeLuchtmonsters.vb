Partial Public Class RALVORIA_General_Functions

    ''' <summary>
    ''' Shows the sampled air volume in litres: the mean of the start and end flow (l/min) times
    ''' the minutes between start and end. Without both flows or with an end not after the start,
    ''' the label shows NotKnownText.
    ''' </summary>
    Public Overridable Sub SetBemonsterdVolumeLuchtmonsters(ByVal VolumeLabel As Label, ByVal StartFlow As Decimal, ByVal EndFlow As Decimal, ByVal StartTime As Date, ByVal EndTime As Date, ByVal NotKnownText As String)
        Dim ldMinutes As Double
        If IsNothing(VolumeLabel) Then Exit Sub
        ldMinutes = (EndTime - StartTime).TotalMinutes
        If StartFlow <= 0 OrElse EndFlow <= 0 OrElse ldMinutes <= 0 Then
            VolumeLabel.Text = NotKnownText
        Else
            VolumeLabel.Text = Format((CDbl(StartFlow) + CDbl(EndFlow)) / 2 * ldMinutes, "0.0") & " l"
        End If
    End Sub

End Class

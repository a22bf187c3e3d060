' Chooses a result token for the character at position v of o, falling back to the default w. It
' also reads and extends a running record x of per-position markers, which the caller gets back.
' The default is replaced by the character when it matches one of five recognised values, and
' fixed results can override it depending on which markers for v already appear in x.
Namespace ReportGeneration
Partial Module ReportBuilder

    Function ReadToken(ByRef o As String, ByRef v As Short, ByRef w As String, ByRef x As String) As String

        Dim y As String
        Dim z As String

        ' Starts as the default; each later test can only replace it.
        z = w

        y = ""
        ' Mid raises an error when v is zero or negative, and skipping that error leaves y empty;
        ' a v past the end of o yields empty without error.
        On Error Resume Next

        y = Mid(o, v, 1)
        On Error GoTo 0

        If (y = "") And (w <> StringTable.StringTable.GetString(366766)) Then y = w

        If y = StringTable.StringTable.GetString(366772) Or y = StringTable.StringTable.GetString(366778) Or y = StringTable.StringTable.GetString(366784) Or y = StringTable.StringTable.GetString(366790) Or y = StringTable.StringTable.GetString(366796) Then z = y

        If y = StringTable.StringTable.GetString(366802) Then
            ' The override applies only when the record already holds this marker for v.
            If InStr(StringTable.StringTable.GetString(366808) + x, StringTable.StringTable.GetString(366814) & v & StringTable.StringTable.GetString(366820)) > 0 Then z = StringTable.StringTable.GetString(366826)
        Else
            If (y <> StringTable.StringTable.GetString(366832)) And (y <> "") Then
                If (InStr(StringTable.StringTable.GetString(366838) + x, StringTable.StringTable.GetString(366844) & v & StringTable.StringTable.GetString(366850)) = 0) And (InStr(StringTable.StringTable.GetString(366856) + x, StringTable.StringTable.GetString(366862) & v & StringTable.StringTable.GetString(366868)) = 0) And (InStr(StringTable.StringTable.GetString(366874) + x, StringTable.StringTable.GetString(366880) & v & StringTable.StringTable.GetString(366886)) = 0) And (InStr(StringTable.StringTable.GetString(366892) + x, StringTable.StringTable.GetString(366898) & v & StringTable.StringTable.GetString(366904)) = 0) Then
                    ' Appends an entry for v to x, which the caller sees because x is ByRef, only
                    ' when none of the four markers for v is present yet.
                    x = x & v & StringTable.StringTable.GetString(366910)
                End If
                If (InStr(StringTable.StringTable.GetString(366916) + x, StringTable.StringTable.GetString(366922) & v & StringTable.StringTable.GetString(366928)) > 0) Or (InStr(StringTable.StringTable.GetString(366934) + x, StringTable.StringTable.GetString(366940) & v & StringTable.StringTable.GetString(366946)) > 0) Then
                    ' The Then branch is empty, so the override below applies only when neither of
                    ' these two markers for v is in x.
                    If (InStr(StringTable.StringTable.GetString(366952) + x, StringTable.StringTable.GetString(366958) & v & StringTable.StringTable.GetString(366964)) > 0) Or (InStr(StringTable.StringTable.GetString(366970) + x, StringTable.StringTable.GetString(366976) & v & StringTable.StringTable.GetString(366982)) > 0) Then
                    Else
                        z = StringTable.StringTable.GetString(366988)
                    End If
                End If
            End If
        End If

        ReadToken = z

    End Function

End Module
End Namespace

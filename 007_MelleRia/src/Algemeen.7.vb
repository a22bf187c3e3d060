' Helpers for reading date text, each reporting through ByRef parameters and sharing no state: one
' checks that a separator splits text into at least two non-empty leading parts, one rewrites "day
' monthname year" text with a month number, and one ranks a value against two others as position
' 1, 2 or 3.
Partial Public Class Algemeen

    Public Sub ValSeperator(ByRef ValDatum As String, ByRef lsDatum As Boolean, ByRef Seperator As String, ByRef T1 As Integer, ByRef T2 As Integer)
        ' T1 > 1 demands a character before the first separator, and T2 > T1 + 1 demands a
        ' non-empty middle part. For example "12-05-2020" with "-" gives T1 = 3, T2 = 6 and True,
        ' while "-05-2020" gives T1 = 1 and False. Text after the second separator is not checked.
        lsDatum = False
        T1 = InStr(ValDatum, Seperator)
        If T1 > 1 Then
            T2 = InStr(T1 + 1, ValDatum, Seperator)
            If T2 > T1 + 1 Then
                lsDatum = True
            End If
        End If
    End Sub

    Public Sub VervangDatumTekst(ByRef STRINGIN As String, ByVal Seperator As String)
        Dim TNR As Integer
        Dim Day, sDag, Month, Year As String
        Dim s As String = Trim$(STRINGIN)

        ' Splits at the first space into Day, then at the next space into Month and Year; with
        ' fewer than two spaces, STRINGIN is left unchanged.
        TNR = InStr(1, s, " ")
        If TNR > 0 Then
            Day = Mid$(s, 1, TNR - 1)
            s = Trim$(Mid$(s, TNR))
            TNR = InStr(1, s, " ")
            If TNR > 0 Then
                Month = Mid$(s, 1, TNR - 1)
                Year = Trim$(Mid$(s, TNR))

                ' Year must hold no further space, so text with four or more words is left as it
                ' was.
                If InStr(1, Year, " ") < 1 Then
                    'We hebben nu de Maand
                    Month = Month.ToUpper()

                    ' Dutch full and abbreviated names map to two-digit numbers, while any other
                    ' month text, such as "5", is copied unchanged; Day is never padded.
                    If Month = "JANUARI" Then
                        sDag = "01"
                    ElseIf Month = "FEBRUARI" Then
                        sDag = "02"
                    ElseIf Month = "MAART" Then
                        sDag = "03"
                    ElseIf Month = "APRIL" Then
                        sDag = "04"
                    ElseIf Month = "MEI" Then
                        sDag = "05"
                    ElseIf Month = "JUNI" Then
                        sDag = "06"
                    ElseIf Month = "JULI" Then
                        sDag = "07"
                    ElseIf Month = "AUGUSTUS" Then
                        sDag = "08"
                    ElseIf Month = "SEPTEMBER" Then
                        sDag = "09"
                    ElseIf Month = "OKTOBER" Then
                        sDag = "10"
                    ElseIf Month = "NOVEMBER" Then
                        sDag = "11"
                    ElseIf Month = "DECEMBER" Then
                        sDag = "12"
                    ElseIf Month = "JAN" Then
                        sDag = "01"
                    ElseIf Month = "FEB" Then
                        sDag = "02"
                    ElseIf Month = "MRT" Then
                        sDag = "03"
                    ElseIf Month = "APR" Then
                        sDag = "04"
                    ElseIf Month = "MEI" Then
                        sDag = "05"
                    ElseIf Month = "JUN" Then
                        sDag = "06"
                    ElseIf Month = "JUL" Then
                        sDag = "07"
                    ElseIf Month = "AUG" Then
                        sDag = "08"
                    ElseIf Month = "SEP" Then
                        sDag = "09"
                    ElseIf Month = "OKT" Then
                        sDag = "10"
                    ElseIf Month = "NOV" Then
                        sDag = "11"
                    ElseIf Month = "DEC" Then
                        sDag = "12"
                    Else
                        sDag = Month
                    End If
                    ' For example "3 maart 2021" with "-" becomes "3-03-2021".
                    s = Day & Seperator & sDag & Seperator & Year
                    STRINGIN = Trim$(s)
                End If
            End If
        End If
    End Sub

    Public Sub WijsPosDag(ByRef lsPos As Integer, ByVal TWaarde As Integer, ByVal TVerg1 As Integer, ByVal TVerg2 As Integer)

        ' For example TWaarde 15 with 10 and 20 gives 2. If TWaarde equals either comparison
        ' value, no branch matches and lsPos keeps its incoming value.
        If TWaarde < TVerg1 And TWaarde < TVerg2 Then
            lsPos = 1
        ElseIf TWaarde < TVerg1 And TWaarde > TVerg2 Then
            lsPos = 2
        ElseIf TWaarde > TVerg1 And TWaarde < TVerg2 Then
            lsPos = 2
        ElseIf TWaarde > TVerg1 And TWaarde > TVerg2 Then
            lsPos = 3
        End If
    End Sub

End Class

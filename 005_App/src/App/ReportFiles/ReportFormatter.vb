' Scores the asbestos record at indexes o and v across the ReportHelpers matrices and returns
' category codes, split-out text, a total score (ah) and a band (ag) through its ByRef parameters.
' Each cell text is trimmed, lower-cased and compared with fixed phrases. A match sets a code and
' adds points to ah; text that does not match sets ah to the 1000 sentinel, which later maps to
' band 0. ReportHelpers.gModus chooses between two rule sets. In "vdhVernunft" mode more phrases
' are accepted, the weathering-hole, weathering and points steps run, and the band limits are 70
' and 80; in the other mode they are 15 and 20.
Imports AsbestosReportTools
Imports AsbestosReport

Namespace App.ReportFiles
Partial Module ReportFormatter

    Public Sub ClassifyRecord(ByRef o As Short, ByRef v As Short, ByRef w As Short, ByRef x As String, ByRef y As Short, ByRef z As Short, ByRef aa As String, ByRef ab As Short, ByRef ac As Short, ByRef ad As Short, ByRef ae As Short, ByRef af As Short, ByRef ag As Short, ByRef ah As Short, ByRef ai As String, ByRef aj As String, ByRef ak As String)
        Dim tmes As String
        Dim tmes2 As String
        Dim tmes3 As String
        Dim tmes4 As String
        Dim tmes5 As String
        Dim s As Integer
        Dim t As Integer
        Dim u As Integer
        ' Resets the outputs that only some branches assign, so values from an earlier call do not
        ' carry over. ad, ae and af are not reset, so outside "vdhVernunft" mode they keep
        ' whatever the caller passed in.
        tmes5 = ""
        ah = 0
        x = ""
        ai = ""
        aj = ""
        ak = ""
        'species
        If ReportHelpers.gModus = "vdhVernunft" Then
            ' Species step: w gets a code from 1 to 6, and each known name adds a fixed number of
            ' points.
            tmes = LCase(Trim(ReportHelpers.ValueMtx(o, v)))
            If tmes = "chrysotile" Then
                w = 1
                ah = ah + 20
            ElseIf tmes = "amosite" Or tmes = "amosite ?" Or tmes = "<unreadable>" Then
                w = 2
                ah = ah + 10
            ElseIf tmes = "crocidolite" Then
                w = 3
                ah = ah + 5
            ElseIf tmes = "crocidolite ?" Then
                w = 4
                ah = ah + 20
            ElseIf tmes = "not determined" Then
                w = 5
                ah = ah + 5
            Else
                w = 6
                ' An unknown name that ends in "?" may carry its own score after a dot. For
                ' example, "abc.5?" gives x = "abc", ai = "5" and adds 5, and "abc.12?" gives x =
                ' "abc", ai = "12" and adds 12. A bare "abc.?", or a name with no dot in those
                ' positions, keeps the name in x and sets the sentinel.
                If Right(Trim(ReportHelpers.ValueMtx(o, v)), 1) = "?" Then
                    tmes2 = Trim(ReportHelpers.ValueMtx(o, v))
                    If Len(tmes2) > 1 AndAlso Mid(tmes2, Len(tmes2) - 1, 1) = "." Then
                        x = Left(tmes2, Len(tmes2) - 2)
                        ai = ""
                        ah = 1000
                    ElseIf Len(tmes2) > 2 AndAlso Mid(tmes2, Len(tmes2) - 2, 1) = "." Then
                        x = Left(tmes2, Len(tmes2) - 3)
                        ai = Mid(tmes2, Len(tmes2) - 1, 1)
                        ah = ah + Val(ai)
                    ElseIf Len(tmes2) > 3 AndAlso Mid(tmes2, Len(tmes2) - 3, 1) = "." Then
                        x = Left(tmes2, Len(tmes2) - 4)
                        ai = Mid(tmes2, Len(tmes2) - 2, 2)
                        ah = ah + Val(ai)
                    Else
                        x = tmes2
                        ai = ""
                        ah = 1000
                    End If
                Else
                    ' An unknown name without "?" is passed back in x and makes the record
                    ' unscorable.
                    x = Trim(ReportHelpers.ValueMtx(o, v))
                    ah = 1000
                End If
            End If
        Else
            ' In the other mode, w = 5 is used for any unknown name.
            tmes = LCase(Trim(ReportHelpers.ValueMtx(o, v)))
            If tmes = "chrysotile" Or tmes = "chrysotile ?" Then
                w = 1
                ah = ah + 20
            ElseIf tmes = "amosite" Or tmes = "amosite?" Or tmes = "<unreadable>" Then
                w = 2
                ah = ah + 10
            ElseIf tmes = "crocidolite" Then
                w = 3
                ah = ah + 5
            ElseIf tmes = "crocidolite?" Then
                w = 4
                ah = ah + 5
            Else
                w = 5
                If Right(Trim(ReportHelpers.ValueMtx(o, v)), 1) = "?" Then
                    ' Takes the last four characters and keeps the first three. For "abc.12?" this
                    ' gives ".12", so x = "abc" and ai = "12". For "abc.5?" it gives "c.5", so x =
                    ' "abc" and ai = "5". Val turns text that does not start with a number into 0.
                    tmes2 = Trim(Right(Trim(ReportHelpers.ValueMtx(o, v)), 4))
                    tmes2 = Left(tmes2, 3)
                    If Left(tmes2, 1) = "." Then
                        x = Left(Trim(ReportHelpers.ValueMtx(o, v)), Math.Max(0, Len(Trim(ReportHelpers.ValueMtx(o, v))) - 4))
                        ai = Mid(tmes2, 2)
                    Else
                        x = Left(Trim(ReportHelpers.ValueMtx(o, v)), Math.Max(0, Len(Trim(ReportHelpers.ValueMtx(o, v))) - 3))
                        ai = Mid(tmes2, 3)
                    End If
                    ah = ah + Val(ai)
                Else
                    x = Trim(ReportHelpers.ValueMtx(o, v))
                    ah = 1000
                End If
            End If
        End If

        'state
        If ReportHelpers.gModus = "vdhVernunft" Then
            ' State step: the codes and the number of phrases differ between the modes, and
            ' non-friable adds nothing.
            tmes2 = LCase(Trim(ReportHelpers.StateMtx(o, v)))
            If tmes2 = "friable" Then
                y = 1
                ah = ah + 2
            ElseIf tmes2 = "partially friable" Then
                y = 2
                ah = ah + 2
            ElseIf tmes2 = "non-friable" Then
                y = 3
                ah = ah + 0
            Else
                y = 4
                ah = 1000
            End If
        Else
            tmes = LCase(Trim(ReportHelpers.StateMtx(o, v)))
            If tmes = "friable" Then
                y = 1
                ah = ah + 2
            ElseIf tmes = "non-friable" Then
                y = 2
                ah = ah + 0
            Else
                y = 3
                ah = 1000
            End If
        End If

        'extent (nr of fragments)

        z = 0
        aa = ""

        ' Extent step: z stays 0 unless a location word is "or". aa gathers the matching words
        ' from the resolved code list.
        If ReportHelpers.LocationMtx(o, v) <> "" Then
            tmes4 = Trim(ReportBuilder.ResolveCodeEntry(o, v, tmes5, True, ""))
            tmes3 = Trim(ReportHelpers.LocationMtx(o, v))
            ' Walks the resolved list and the location words in step, one space-separated word at
            ' a time. The loop stops when the resolved list runs out, and missing location words
            ' become empty. For example, the resolved list "A B C" with the location "x or or"
            ' gives aa = "B or C" and z = -1.
            While True
                If InStr(tmes4, " ") > 0 Then
                    tmes = Left(tmes4, InStr(tmes4, " ") - 1)
                    tmes4 = Mid(tmes4, InStr(tmes4, " ") + 1)
                    If InStr(tmes3, " ") > 0 Then
                        tmes2 = Left(tmes3, InStr(tmes3, " ") - 1)
                        tmes3 = Mid(tmes3, InStr(tmes3, " ") + 1)
                    Else
                        tmes2 = tmes3
                        tmes3 = ""
                    End If
                Else
                    tmes = tmes4
                    tmes4 = ""
                    If InStr(tmes3, " ") > 0 Then
                        tmes2 = Left(tmes3, InStr(tmes3, " ") - 1)
                        tmes3 = Mid(tmes3, InStr(tmes3, " ") + 1)
                    Else
                        tmes2 = tmes3
                        tmes3 = ""
                    End If
                End If
                If tmes2 = "or" Then
                    z = -1
                    If aa <> "" Then
                        aa = aa + " or "
                    End If
                    aa = aa + tmes
                End If
                If tmes4 = "" Then Exit While
            End While
        Else
            z = 0
            aa = ""
        End If

        'surface
        tmes = LCase(Trim(ReportHelpers.SurfaceMtx(o, v)))
        ' Surface and loose-fibre steps run in both modes, and an unknown value in either one sets
        ' the sentinel.
        If tmes = "dampened" Then
            ab = 1
            ah = ah + 10
        ElseIf tmes = "damped" Then
            ab = 2
            ah = ah + 5
        ElseIf tmes = "wet" Then
            ab = 3
            ah = ah + 0
        Else
            ab = 4
            ah = 1000
        End If

        'loose fibres

        tmes = LCase(Trim(ReportHelpers.LooseMtx(o, v)))
        If tmes = "no" Then
            ac = 1
            ah = ah + 6
        ElseIf tmes = "slight" Then
            ac = 2
            ah = ah + 3
        ElseIf tmes = "moderate" Then
            ac = 3
            ah = ah + 0
        Else
            ac = 4
            ah = 1000
        End If

        'weathering
        If ReportHelpers.gModus = "vdhVernunft" Then
            ' Weathering holes are a nine-character flag string. Each "1" adds points: 10 for
            ' positions 1 to 6, then 7, 3 and 0 for positions 7 to 9. ad ends up as the highest
            ' flagged position. If no flag is "1", ad is left unchanged and nothing is added.
            If Len(Trim(ReportHelpers.WeatherholeMtx(o, v))) = 9 Then
                If Mid(Trim(ReportHelpers.WeatherholeMtx(o, v)), 1, 1) = "1" Then
                    ad = 1
                    ah = ah + 10
                End If
                If Mid(Trim(ReportHelpers.WeatherholeMtx(o, v)), 2, 1) = "1" Then
                    ad = 2
                    ah = ah + 10
                End If
                If Mid(Trim(ReportHelpers.WeatherholeMtx(o, v)), 3, 1) = "1" Then
                    ad = 3
                    ah = ah + 10
                End If
                If Mid(Trim(ReportHelpers.WeatherholeMtx(o, v)), 4, 1) = "1" Then
                    ad = 4
                    ah = ah + 10
                End If
                If Mid(Trim(ReportHelpers.WeatherholeMtx(o, v)), 5, 1) = "1" Then
                    ad = 5
                    ah = ah + 10
                End If
                If Mid(Trim(ReportHelpers.WeatherholeMtx(o, v)), 6, 1) = "1" Then
                    ad = 6
                    ah = ah + 10
                End If
                If Mid(Trim(ReportHelpers.WeatherholeMtx(o, v)), 7, 1) = "1" Then
                    ad = 7
                    ah = ah + 7
                End If
                If Mid(Trim(ReportHelpers.WeatherholeMtx(o, v)), 8, 1) = "1" Then
                    ad = 8
                    ah = ah + 3
                End If
                If Mid(Trim(ReportHelpers.WeatherholeMtx(o, v)), 9, 1) = "1" Then
                    ad = 9
                    ah = ah + 0
                End If
            Else
                ' Any length other than nine sets ad = 10 and the sentinel, even if the flags
                ' would have been valid.
                ad = 10
                ah = 1000

            End If

            ' Each listed weathering depth phrase adds 25, and "no weathering" in any of its three
            ' wordings adds nothing.
            tmes = LCase(Trim(ReportHelpers.WeatheringMtx(o, v)))
            If tmes = "cannot be determined" Then
                ae = 1
                ah = ah + 25
            ElseIf tmes = "deep (more than 5mm)" Then
                ae = 2
                ah = ah + 25
            ElseIf tmes = "shallow (up to 5mm)" Then
                ae = 3
                ah = ah + 25
            ElseIf tmes = "not present" Or tmes = "not weathered" Or tmes = "no weathering" Then
                ae = 4
                ah = ah + 0
            Else
                ae = 5
                tmes2 = Trim(ReportHelpers.WeatheringMtx(o, v))
                ' Free text of the form "text [12]" gives aj = "text " (with its trailing space),
                ' ak = "12" and adds 12. The check needs text before "[" and at least one
                ' character between the brackets. Content that is not numeric sets the sentinel.
                If Trim(tmes2) <> "" Then
                    If Right(tmes2, 1) = "]" Then
                        t = Len(Trim(tmes2))
                        s = 0
                        If t > 2 Then
                            ' Scans backward from the character before the closing "]" to find the
                            ' last "[" in the text. If none is found, s stays 0 and the test below
                            ' fails.
                            For u = t - 1 To 1 Step -1
                                If Mid(Trim(tmes2), u, 1) = "[" Then
                                    s = u
                                    Exit For
                                End If
                            Next u
                        End If
                    Else
                        s = 0
                        t = 0
                    End If
                    If s > 1 And t > 0 And t = Len(Trim(tmes2)) And t - s > 1 AndAlso IsNumeric(Mid(tmes2, s + 1, t - s - 1)) Then
                        tmes = Mid(tmes2, s + 1, t - s - 1)
                        aj = Mid(tmes2, 1, s - 1)
                        ak = tmes
                        ah = ah + CShort(tmes)
                    Else
                        aj = tmes2
                        ah = 1000
                    End If
                Else
                    ah = 1000
                End If
            End If

            ' The points step adds from 25 down to 0, depending on the recommended action text.
            tmes = LCase(Trim(ReportHelpers.PointsMtx(o, v)))
            If tmes = "remove" Then
                af = 1
                ah = ah + 25
            ElseIf tmes = "no action - monitor" Then
                af = 2
                ah = ah + 20
            ElseIf tmes = "no action" Then
                af = 3
                ah = ah + 8
            ElseIf tmes = "make safe during works" Then
                af = 4
                ah = ah + 0
            Else
                af = 5
                ah = 1000
            End If

        End If

        ' Select Case takes the first Case that matches, so the sentinel is tested first. For
        ' example, chrysotile 20 + friable 2 + dampened 10 + no loose fibres 6 + flag "100000000"
        ' 10 + "not present" 0 + "remove" 25 gives 73, which is band 2.
        If ReportHelpers.gModus = "vdhVernunft" Then
            Select Case ah
                Case Is > 999
                    ag = 0
                Case Is >= 80
                    ag = 3
                Case Is < 70
                    ag = 1
                Case 70 To 79
                    ag = 2
            End Select
        Else
            ' A score of exactly 20 already falls under the ">= 20" case, so band 2 covers 15 to
            ' 19. For example, amosite 10 + friable 2 + damped 5 + slight 3 gives 20, which is
            ' band 3.
            Select Case ah
                Case Is > 999
                    ag = 0
                Case Is >= 20
                    ag = 3
                Case Is < 15
                    ag = 1
                Case 15 To 20
                    ag = 2
            End Select

        End If

    End Sub

End Module
End Namespace

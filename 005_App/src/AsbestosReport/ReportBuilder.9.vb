' Builds a summary string from a list of visit entries. Each entry is looked up in the StringSlotB
' lookup rows by field 4, and the works category chooses which field or related text of the
' matching row is appended. The function name serves as the accumulator throughout, and most
' branches skip a value that is already present. The result is then tidied by trimming edge
' characters and rewriting separators. It only reads the shared LookupTables.StaticTables arrays
' and their counts.
Imports ZalroRel

Namespace AsbestosReport
Partial Module ReportBuilder

    ''' <summary>
    ''' Visit and WorksCategory are passed ByRef but only read. A WorksCategory that matches no Case
    ''' still uses up matching rows but appends nothing.
    ''' </summary>
    Function BuildSummary(ByRef Visit As String, ByRef WorksCategory As String) As String

        Dim DoneSomething As Boolean
        ' Int16 counters cap the entry and row counts at 32767, so a larger table count would
        ' overflow the For loops.
        Dim i As Int16
        Dim j As Int16, k As Int16

        ' Normalises the visit list by swapping one string-table text for another before any field
        ' is read from it.
        Dim VisitText As String = Replace(Visit, StringTable.StringTable.GetString(495602), StringTable.StringTable.GetString(495608))

        i = 0
        ' Seeds the accumulator with string-table text, and the duplicate checks below search the
        ' whole accumulated text, seed included.
        BuildSummary = StringTable.StringTable.GetString(495614)

        Do

            i = i + 1
            Dim VisitEntry As String = GetField(VisitText, i)
            ' The loop stops at the first empty field, so entries after an empty one are never
            ' read.
            If VisitEntry = "" Then Exit Do

            DoneSomething = False
            If LookupTables.StaticTables.ShortSlotC > 0 Then

                For j = 1 To LookupTables.StaticTables.ShortSlotC

                    ' Matching ignores case on both sides. A visit entry with no matching row adds
                    ' nothing to the summary.
                    If LCase(GetField(LookupTables.StaticTables.StringSlotB(j), 4)) = LCase(VisitEntry) Then

                        Select Case WorksCategory

                            Case StringTable.StringTable.GetString(495620)

                                ' For this category, field 9 of the row chooses one of three
                                ' display names, and each name is added at most once.
                                Select Case GetField(LookupTables.StaticTables.StringSlotB(j), 9)

                                    Case StringTable.StringTable.GetString(495650)
                                        ' The duplicate test lowercases both sides and wraps the
                                        ' name in string-table text, so it looks for the name
                                        ' bounded by those pieces rather than as any substring.
                                        If InStr(LCase(BuildSummary), StringTable.StringTable.GetString(495656) + LCase(App.Dialogs.MessageBuilder.GetDisplayName(623)) + StringTable.StringTable.GetString(495662)) = 0 Then
                                            BuildSummary = BuildSummary & App.Dialogs.MessageBuilder.GetDisplayName(623) & StringTable.StringTable.GetString(495668)
                                        End If

                                    Case StringTable.StringTable.GetString(495674)

                                        If InStr(LCase(BuildSummary), StringTable.StringTable.GetString(495680) + LCase(App.Dialogs.MessageBuilder.GetDisplayName(624)) + StringTable.StringTable.GetString(495686)) = 0 Then
                                            BuildSummary = BuildSummary & App.Dialogs.MessageBuilder.GetDisplayName(624) & StringTable.StringTable.GetString(495692)
                                        End If

                                    Case StringTable.StringTable.GetString(495698)
                                        If InStr(LCase(BuildSummary), StringTable.StringTable.GetString(495704) + LCase(App.Dialogs.MessageBuilder.GetDisplayName(625)) + StringTable.StringTable.GetString(495710)) = 0 Then
                                            BuildSummary = BuildSummary & App.Dialogs.MessageBuilder.GetDisplayName(625) & StringTable.StringTable.GetString(495716)
                                        End If

                                End Select
                            Case StringTable.StringTable.GetString(495722)
                                ' Combines fields 13 and 14 with joining text before trimming, and
                                ' an empty result adds nothing.
                                Dim Temp As String = Trim(GetField(LookupTables.StaticTables.StringSlotB(j), 13) & StringTable.StringTable.GetString(495744) & GetField(LookupTables.StaticTables.StringSlotB(j), 14))
                                If Temp <> "" Then

                                    If InStr(LCase(BuildSummary), StringTable.StringTable.GetString(495750) & LCase(Temp) & StringTable.StringTable.GetString(495756)) = 0 Then
                                        BuildSummary = BuildSummary & Temp & StringTable.StringTable.GetString(495762)
                                    End If
                                End If

                            Case StringTable.StringTable.GetString(495768)
                                ' The single-field categories that follow use fields 15, 16, 18, 8
                                ' and 7 in the same pattern: trim, skip if empty, append once.
                                Dim Temp As String = Trim(GetField(LookupTables.StaticTables.StringSlotB(j), 15))
                                If Temp <> "" Then

                                    If InStr(LCase(BuildSummary), StringTable.StringTable.GetString(495786) & LCase(Temp) & StringTable.StringTable.GetString(495792)) = 0 Then
                                        BuildSummary = BuildSummary & Temp & StringTable.StringTable.GetString(495798)
                                    End If
                                End If

                            Case StringTable.StringTable.GetString(495804)
                                Dim Temp As String = Trim(GetField(LookupTables.StaticTables.StringSlotB(j), 16))
                                If Temp <> "" Then

                                    If InStr(LCase(BuildSummary), StringTable.StringTable.GetString(495848) & LCase(Temp) & StringTable.StringTable.GetString(495854)) = 0 Then
                                        BuildSummary = BuildSummary & Temp & StringTable.StringTable.GetString(495860)
                                    End If
                                End If
                            Case StringTable.StringTable.GetString(495866)
                                Dim Temp As String = Trim(GetField(LookupTables.StaticTables.StringSlotB(j), 18))
                                If Temp <> "" Then

                                    If InStr(LCase(BuildSummary), StringTable.StringTable.GetString(495902) & LCase(Temp) & StringTable.StringTable.GetString(495908)) = 0 Then
                                        BuildSummary = BuildSummary & Temp & StringTable.StringTable.GetString(495914)
                                    End If
                                End If
                            Case StringTable.StringTable.GetString(495920)
                                Dim Temp As String = Trim(GetField(LookupTables.StaticTables.StringSlotB(j), 8))
                                If Temp <> "" Then

                                    If InStr(LCase(BuildSummary), StringTable.StringTable.GetString(495942) & LCase(Temp) & StringTable.StringTable.GetString(495948)) = 0 Then
                                        BuildSummary = BuildSummary & Temp & StringTable.StringTable.GetString(495954)
                                    End If
                                End If
                            Case StringTable.StringTable.GetString(495960)
                                ' Field 19 is not appended itself; it is the key used to pick rows
                                ' of TextSlotsDY.
                                Dim Temp As String = Trim(GetField(LookupTables.StaticTables.StringSlotB(j), 19))
                                If Temp <> "" Then

                                    If LookupTables.StaticTables.ShortSlotAR > 0 Then
                                        For k = 1 To LookupTables.StaticTables.ShortSlotAR

                                            ' A row matches when its leading characters, as many
                                            ' as the length of the built key, equal the key built
                                            ' around Temp. Every matching row contributes its
                                            ' field 5, without the duplicate check the other
                                            ' branches use.
                                            If Left(LookupTables.StaticTables.TextSlotsDY(k), Len(StringTable.StringTable.GetString(495974) & Temp & StringTable.StringTable.GetString(495984))) = StringTable.StringTable.GetString(495990) & Temp & StringTable.StringTable.GetString(496000) Then

                                                BuildSummary = BuildSummary & GetField(LookupTables.StaticTables.TextSlotsDY(k), 5) & StringTable.StringTable.GetString(496006)
                                            End If
                                        Next
                                    End If

                                End If

                            Case StringTable.StringTable.GetString(496012)

                                Dim Temp As String = Trim(GetField(LookupTables.StaticTables.StringSlotB(j), 7))
                                If Temp <> "" Then

                                    If InStr(LCase(BuildSummary), StringTable.StringTable.GetString(496042) & LCase(Temp) & StringTable.StringTable.GetString(496048)) = 0 Then
                                        BuildSummary = BuildSummary & Temp & StringTable.StringTable.GetString(496054)
                                    End If
                                End If

                        End Select

                        DoneSomething = True
                        ' Leaving at the first matching row means one visit entry contributes at
                        ' most one row's values.
                        Exit For
                    End If
                Next
            End If
        Loop

        ' A result still equal to this string-table text is treated as having gathered nothing and
        ' becomes empty.
        If BuildSummary = StringTable.StringTable.GetString(496060) Then BuildSummary = ""
        If BuildSummary <> "" Then
            ' Removes at most one leading and one trailing character, each only when it equals the
            ' given string-table text.
            If Left(BuildSummary, 1) = StringTable.StringTable.GetString(496066) Then BuildSummary = Mid(BuildSummary, 2)
            If Right(BuildSummary, 1) = StringTable.StringTable.GetString(496072) Then BuildSummary = Left(BuildSummary, Len(BuildSummary) - 1)

            ' When the marker text is present, the last occurrence of a second text, found with
            ' InStrRev, is replaced. Mid resumes one character after it, so exactly one character
            ' is dropped there. For example, if that text were #, a#b#c would become a#b, then the
            ' replacement, then c.
            If InStr(BuildSummary, StringTable.StringTable.GetString(496078)) > 0 Then BuildSummary = Left(BuildSummary, InStrRev(BuildSummary, StringTable.StringTable.GetString(496084)) - 1) & StringTable.StringTable.GetString(496090) & Mid(BuildSummary, InStrRev(BuildSummary, StringTable.StringTable.GetString(496102)) + 1)
            ' Every occurrence of one string-table text is then swapped for another across the
            ' whole result.
            BuildSummary = Replace(BuildSummary, StringTable.StringTable.GetString(496108), StringTable.StringTable.GetString(496114))
        End If


    End Function

End Module
End Namespace

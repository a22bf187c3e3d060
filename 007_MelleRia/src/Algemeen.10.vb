' Counts records into per-group tallies and warns when a drive's free space falls below a limit.
' BlootstellingsRegistratieBepaalAantallen walks the ls14Records array and joins each entry by its
' field-2 key to the lsRecords lines whose field 38 holds the same value. From the first match it
' builds a normalized lsOVRegStrategie text and a validated date. When the current inspector
' appears in that text, it increments one of twenty-four class-level counters, chosen by title and
' sequence value. It reads and may rewrite the shared AssessmentMethod value, so a switch to 3
' made for one entry stays in force for later entries and later calls, and it adds entries to the
' shared InspectionEntries collection. CheckDiskSpace is independent: it measures available space
' in units of 1024³ bytes and shows a message box when that amount is below the threshold.
Partial Public Class Algemeen

#Region "Blootstellingsregistratie"

    ''' <summary>
    ''' Results leave only through the class counters, InspectionEntries and the ByRef
    ''' lsInspectiedatum and lsTypeBepaling. The counters are only incremented here and never reset,
    ''' so totals build up over calls. Element 0 of ls14Records and of lsRecords is never read. Any
    ''' exception, such as an index past the end of lsRecords, is caught and ignored, which ends the
    ''' counting with the counters as far as they got.
    ''' </summary>
    Public Sub BlootstellingsRegistratieBepaalAantallen(ByVal liZ As Integer, ByVal lsInspecteurs() As String, ByVal liNr14Records As Integer, ByVal ls14Records() As String, ByVal liRecords As Integer, ByVal lsRecords() As String, ByRef lsInspectiedatum As String, ByVal psMode As String, ByRef lsTypeBepaling As String, ByVal psTeksten() As String)
        Dim lbSelectieTekst As Boolean = True
        Dim lsProject, lsVolgnrOVReg, lsTitel, lsOVRegStrategie As String
        Dim lsConclusieBeoordeling, lsMotivatie As String
        Dim lsGevondenDatum As String = ""
        Dim lbMotivatieBlootstelling As Boolean = False
        Dim lsConclusieMotivatie As String = ""
        ' Start index for the ls14Records loop, which is why element 0 is skipped.
        Dim liMeetstrategien As Integer = 1
        Dim lbSelectieInspecteur, lbBlootstellingMethode, lbNormeringsMethode, lbTekstSelectie As Boolean
        Dim liStatus As Integer
        Dim i, j As Integer
        ' Default label for the caller, replaced when AssessmentMethod is 2 and possibly again per
        ' entry once the method changes.
        lsTypeBepaling = Loader.ResourceLoader.DecryptString(22814)
        If AssessmentMethod = 2 Then lsTypeBepaling = Loader.ResourceLoader.DecryptString(22820)
        Try
            ' The per-entry values cleared on the next lines must start empty, because the inner
            ' scan only fills them on a match and the Exit For test depends on them.
            For j = liMeetstrategien To ls14Records.Length - 1
                lsProject = GetField(ls14Records(j), 3)
                ' Entries whose field 3 equals this loaded marker are skipped before any shared
                ' state changes.
                If lsProject = Loader.ResourceLoader.DecryptString(22826) Then Continue For
                ' Field 2 is the join key compared with field 38 of each lsRecords line.
                lsProject = GetField(ls14Records(j), 2)
                lsOVRegStrategie = ""
                lsGevondenDatum = ""
                lbBlootstellingMethode = False
                If AssessmentMethod = 2 Then
                    lsConclusieBeoordeling = GetField(ls14Records(j), 4)
                    If Not IsIngevuld(lsConclusieBeoordeling) Then
                        lbNormeringsMethode = True
                        ' This changes the shared value, so later entries no longer enter this
                        ' block and are classified instead by the status parse further down.
                        AssessmentMethod = 3
                        lsTypeBepaling = Loader.ResourceLoader.DecryptString(22832)
                    Else
                        lbMotivatieBlootstelling = ProcessAnalysisMonsters(lsConclusieBeoordeling, AssessmentMethod, lbBlootstellingMethode, psTeksten)
                        ' Keeps the method at 2 or 3 after ProcessAnalysisMonsters has run: any
                        ' value other than 3 falls back to 2.
                        If AssessmentMethod <> 3 Then AssessmentMethod = 2
                        If lbBlootstellingMethode Then lsTypeBepaling = Loader.ResourceLoader.DecryptString(22838)
                    End If
                End If
                ' Only lines starting with the loaded prefix and carrying the current key in field
                ' 38 take part.
                For i = 1 To liRecords
                    If lsRecords(i).StartsWith(Loader.ResourceLoader.DecryptString(22844)) AndAlso GetField(lsRecords(i), 38) = lsProject Then
                        lsOVRegStrategie = GetField(lsRecords(i), 6)
                        If lsOVRegStrategie = "" Then
                            lsOVRegStrategie = Loader.ResourceLoader.DecryptString(22852)
                        End If
                        ' With method 1, or when the previous step set lbBlootstellingMethode, the
                        ' motivation flag is recomputed from field 51 of the matched line.
                        If AssessmentMethod = 1 Or lbBlootstellingMethode Then
                            lsConclusieMotivatie = GetField(lsRecords(i), 51)
                            lbMotivatieBlootstelling = ProcessAnalysisMonsters(lsConclusieMotivatie, AssessmentMethod, lbTekstSelectie, psTeksten)
                        End If
                        ' In this mode every matched entry counts as motivated, whatever
                        ' ProcessAnalysisMonsters returned.
                        If psMode = Loader.ResourceLoader.DecryptString(22872) Then lbMotivatieBlootstelling = True
                        lsOVRegStrategie = GetField(lsRecords(i), 6)
                        If lsOVRegStrategie = "" Then lsOVRegStrategie = Loader.ResourceLoader.DecryptString(22896)
                        ' The text is rebuilt from field 6 here, so the earlier default assignment
                        ' is overwritten. The replacements run in a fixed order, and each one sees
                        ' the output of the one before, so reordering them can change the result.
                        lsOVRegStrategie = Loader.ResourceLoader.DecryptString(22916) & lsOVRegStrategie.Trim

                        lsOVRegStrategie = lsOVRegStrategie.Replace(Loader.ResourceLoader.DecryptString(22922), Loader.ResourceLoader.DecryptString(22930))
                        lsOVRegStrategie = lsOVRegStrategie.Replace(Loader.ResourceLoader.DecryptString(22936), Loader.ResourceLoader.DecryptString(22944))
                        lsOVRegStrategie = lsOVRegStrategie.Replace(Loader.ResourceLoader.DecryptString(22950), Loader.ResourceLoader.DecryptString(22960))
                        lsOVRegStrategie = lsOVRegStrategie.Replace(Loader.ResourceLoader.DecryptString(22966), Loader.ResourceLoader.DecryptString(22976))
                        lsOVRegStrategie = lsOVRegStrategie.Replace(Loader.ResourceLoader.DecryptString(22982), Loader.ResourceLoader.DecryptString(22992))
                        lsOVRegStrategie = lsOVRegStrategie.Replace(Loader.ResourceLoader.DecryptString(22998), Loader.ResourceLoader.DecryptString(23008))
                        lsOVRegStrategie = lsOVRegStrategie.Replace(Loader.ResourceLoader.DecryptString(23014), Loader.ResourceLoader.DecryptString(23026))
                        lsOVRegStrategie = lsOVRegStrategie.Replace(Loader.ResourceLoader.DecryptString(23032), Loader.ResourceLoader.DecryptString(23044))
                        lsOVRegStrategie = lsOVRegStrategie.Replace(Loader.ResourceLoader.DecryptString(23050), Loader.ResourceLoader.DecryptString(23064))
                        lsOVRegStrategie = lsOVRegStrategie.Replace(Loader.ResourceLoader.DecryptString(23070), Loader.ResourceLoader.DecryptString(23084))
                        lsOVRegStrategie = lsOVRegStrategie.Replace(Loader.ResourceLoader.DecryptString(23090), Loader.ResourceLoader.DecryptString(23096))
                        lsOVRegStrategie = lsOVRegStrategie.Replace(Loader.ResourceLoader.DecryptString(23102), Loader.ResourceLoader.DecryptString(23108))
                        lsOVRegStrategie = lsOVRegStrategie & Loader.ResourceLoader.DecryptString(23114)

                        ' The date is taken only while none has been found. If no sub-field of one
                        ' matching line validates, the date stays empty and the next matching line
                        ' gets a chance.
                        If lsGevondenDatum = "" Then
                            lsGevondenDatum = GetField(lsRecords(i), 7)
                            lsGevondenDatum = lsGevondenDatum.Replace(Loader.ResourceLoader.DecryptString(23120), Loader.ResourceLoader.DecryptString(23128))
                            lsGevondenDatum = lsGevondenDatum.Replace(Loader.ResourceLoader.DecryptString(23134), Loader.ResourceLoader.DecryptString(23142))
                            lsGevondenDatum = lsGevondenDatum.Replace(Loader.ResourceLoader.DecryptString(23148), Loader.ResourceLoader.DecryptString(23158))
                            lsGevondenDatum = lsGevondenDatum.Replace(Loader.ResourceLoader.DecryptString(23164), Loader.ResourceLoader.DecryptString(23174))
                            lsGevondenDatum = lsGevondenDatum.Replace(Loader.ResourceLoader.DecryptString(23180), Loader.ResourceLoader.DecryptString(23190))
                            lsGevondenDatum = lsGevondenDatum.Replace(Loader.ResourceLoader.DecryptString(23196), Loader.ResourceLoader.DecryptString(23206))
                            lsGevondenDatum = lsGevondenDatum.Replace(Loader.ResourceLoader.DecryptString(23212), Loader.ResourceLoader.DecryptString(23224))
                            lsGevondenDatum = lsGevondenDatum.Replace(Loader.ResourceLoader.DecryptString(23230), Loader.ResourceLoader.DecryptString(23242))
                            lsGevondenDatum = lsGevondenDatum.Replace(Loader.ResourceLoader.DecryptString(23248), Loader.ResourceLoader.DecryptString(23262))
                            lsGevondenDatum = lsGevondenDatum.Replace(Loader.ResourceLoader.DecryptString(23268), Loader.ResourceLoader.DecryptString(23282))
                            lsGevondenDatum = lsGevondenDatum.Replace(Loader.ResourceLoader.DecryptString(23288), Loader.ResourceLoader.DecryptString(23294))
                            lsGevondenDatum = lsGevondenDatum.Replace(Loader.ResourceLoader.DecryptString(23300), Loader.ResourceLoader.DecryptString(23306))
                            lsGevondenDatum = lsGevondenDatum & Loader.ResourceLoader.DecryptString(23312) 'ivm splitten
                            Dim subveld As String
                            Dim lsInspDat As String
                            Dim k As Integer = 0
                            Dim lsDatum As String
                            ' The raw text is kept in lsDatum and the result is cleared, so the
                            ' date stays empty unless a sub-field passes VALDATES.
                            lsDatum = lsGevondenDatum
                            lsGevondenDatum = ""
                            Do
                                k = k + 1
                                ' Sub-fields are read with k = 1, 2, 3 and so on. The first empty
                                ' one ends the search, so an empty sub-field in the middle hides
                                ' any that follow it.
                                subveld = GetField(lsDatum, k)
                                If subveld = "" Then Exit Do
                                VALDATES(subveld, lsInspDat, lbSelectieInspecteur, "")
                                ' The first sub-field after which lbSelectieInspecteur is True
                                ' supplies lsInspDat as the found date.
                                If lbSelectieInspecteur Then
                                    lsGevondenDatum = lsInspDat
                                    Exit Do
                                End If
                            Loop

                        End If
                    End If

                    ' The scan stops early once both the strategy text and the date are filled.
                    ' Otherwise the last matching line's strategy text wins.
                    If Not lsOVRegStrategie = "" And Not lsGevondenDatum = "" Then Exit For
                Next
                ' The inspector name is compared case-insensitively, because both sides go through
                ' ToUpper, and it must appear between the two loaded strings. Entries without a
                ' match change no counter and leave lsInspectiedatum untouched.
                If lsOVRegStrategie.ToUpper.IndexOf(Loader.ResourceLoader.DecryptString(23318) & lsInspecteurs(liZ).ToUpper & Loader.ResourceLoader.DecryptString(23324)) > -1 Then
                    If AssessmentMethod = 2 Then
                        Dim lsOVinspecteurs() As String, lsOVinspecteur As Object
                        Dim lsBuff As String
                        Dim liA As Integer
                        Dim liPos As Integer
                        Dim liVolgnr As Integer
                        Dim liAs As Integer = 0
                        lsBuff = lsOVRegStrategie
                        ' Each pass drops everything up to and including the found marker and
                        ' takes the text before the next occurrence of the string at 118 as one
                        ' entry. The loop ends when no marker remains or the marker sits at the
                        ' last position of the buffer.
                        liPos = InStr(lsBuff, Loader.ResourceLoader.DecryptString(23330))
                        Do Until liPos = 0 Or lsBuff.Length = liPos
                            ' The array grows by one slot per entry found.
                            ReDim Preserve lsOVinspecteurs(liAs)
                            lsBuff = Right(lsBuff, lsBuff.Length - liPos)
                            liA = InStr(lsBuff, Loader.ResourceLoader.DecryptString(23336))
                            lsOVinspecteur = Left(lsBuff, liA - 1)
                            lsOVinspecteurs(liAs) = lsOVinspecteur
                            liAs = liAs + 1
                            liPos = InStr(lsBuff, Loader.ResourceLoader.DecryptString(23342))
                        Loop

                        ' Each entry is registered once under its own text as key, with the
                        ' current AssessmentMethod as Number. The first insert into an empty
                        ' collection follows the same path as a missing key.
                        For liVolgnr = 0 To lsOVinspecteurs.Length - 1
                            Dim lOvProject As AnalysisRecord
                            If InspectionEntries.Count = 0 Then
                                lOvProject.Text = lsOVinspecteurs(liVolgnr)
                                lOvProject.Number = AssessmentMethod
                                InspectionEntries.Add(lOvProject, lsOVinspecteurs(liVolgnr))
                            Else
                                If InspectionEntries.Contains(lsOVinspecteurs(liVolgnr)) Then
                                    ' AnalysisRecord is used without New, so it is a value type.
                                    ' Changing this copy does not change the stored item, which is
                                    ' why the code removes the item and adds it again. The
                                    ' re-added item moves to the end of the collection's order.
                                    lOvProject = InspectionEntries(lsOVinspecteurs(liVolgnr))
                                    ' An existing entry is only ever raised to 3, never lowered,
                                    ' and only under these three conditions together.
                                    If lOvProject.Number <> 3 And lsBlootstellingMethodeBepalen = 2 And AssessmentMethod = 3 Then
                                        lOvProject.Number = 3
                                        InspectionEntries.Remove(lsOVinspecteurs(liVolgnr))
                                        InspectionEntries.Add(lOvProject, lsOVinspecteurs(liVolgnr))
                                    End If
                                Else
                                    lOvProject.Text = lsOVinspecteurs(liVolgnr)
                                    lOvProject.Number = AssessmentMethod
                                    InspectionEntries.Add(lOvProject, lsOVinspecteurs(liVolgnr))
                                End If
                            End If
                        Next
                    End If
                    ' Hands the found date back through the ByRef parameter. It may be empty when
                    ' no sub-field validated.
                    lsInspectiedatum = lsGevondenDatum

                    lsVolgnrOVReg = GetField(ls14Records(j), 3)
                    lsMotivatie = GetField(ls14Records(j), 4)
                    ' Entries whose field-3 sequence value equals this loaded marker are excluded
                    ' from all counters.
                    If Not lsVolgnrOVReg = Loader.ResourceLoader.DecryptString(23348) Then
                        lsTitel = Loader.ResourceLoader.DecryptString(23354)
                        ' The title comes from field 9 of the entry. If that is empty, it comes
                        ' from field 25 of the first matching lsRecords line, which also supplies
                        ' field 51 as the conclusion text.
                        lsProject = GetField(ls14Records(j), 9)
                        If lsProject = "" Then
                            lsProject = GetField(ls14Records(j), 2)
                            For i = 1 To liRecords
                                If Not lsRecords(i).StartsWith(Loader.ResourceLoader.DecryptString(23360)) OrElse GetField(lsRecords(i), 38) <> lsProject Then
                                    Continue For
                                End If
                                lsProject = GetField(lsRecords(i), 25)
                                lsConclusieMotivatie = GetField(lsRecords(i), 51)
                                lsTitel = lsProject
                                Exit For
                            Next
                        Else
                            lsTitel = lsProject
                        End If
                        If AssessmentMethod = 3 Then
                            ' Under method 3 only the status value 1 counts as motivated. For
                            ' example, "1" gives True, while "2", "" or non-numeric text give
                            ' False, because TryParse sets liStatus to 0 when it fails.
                            Integer.TryParse(lsConclusieMotivatie, liStatus)
                            If liStatus = 1 Then
                                lbMotivatieBlootstelling = True
                            Else
                                lbMotivatieBlootstelling = False
                            End If
                        End If

                        ' Unmotivated entries go to groups 1 to 3 and motivated entries to groups
                        ' 4 to 6. Within each branch, the title picks the group and the sequence
                        ' value picks A, B, C or Other.
                        If Not lbMotivatieBlootstelling Then
                            ' An empty title is replaced by a loaded default before the group
                            ' comparison, so it can still fall into one of the named groups.
                            If lsTitel = "" Then lsTitel = Loader.ResourceLoader.DecryptString(23440)
                            ' A title matching neither of the two loaded names falls through to
                            ' the third group of this branch.
                            If lsTitel = Loader.ResourceLoader.DecryptString(23446) Then
                                If lsVolgnrOVReg = Loader.ResourceLoader.DecryptString(23452) Then
                                    Group1MatchACount += 1
                                ElseIf lsVolgnrOVReg = Loader.ResourceLoader.DecryptString(23458) Then
                                    Group1MatchBCount += 1
                                ElseIf lsVolgnrOVReg = Loader.ResourceLoader.DecryptString(23464) Then
                                    Group1MatchCCount += 1
                                Else
                                    Group1OtherCount += 1
                                End If
                            ElseIf lsTitel = Loader.ResourceLoader.DecryptString(23470) Then
                                If lsVolgnrOVReg = Loader.ResourceLoader.DecryptString(23476) Then
                                    Group2MatchACount += 1
                                ElseIf lsVolgnrOVReg = Loader.ResourceLoader.DecryptString(23482) Then
                                    Group2MatchBCount += 1
                                ElseIf lsVolgnrOVReg = Loader.ResourceLoader.DecryptString(23488) Then
                                    Group2MatchCCount += 1
                                Else
                                    Group2OtherCount += 1
                                End If
                            Else
                                If lsVolgnrOVReg = Loader.ResourceLoader.DecryptString(23494) Then
                                    Group3MatchACount += 1
                                ElseIf lsVolgnrOVReg = Loader.ResourceLoader.DecryptString(23500) Then
                                    Group3MatchBCount += 1
                                ElseIf lsVolgnrOVReg = Loader.ResourceLoader.DecryptString(23506) Then
                                    Group3MatchCCount += 1
                                Else
                                    Group3OtherCount += 1
                                End If
                            End If
                        Else
                            ' lbSelectieTekst is only ever True in this method, so every motivated
                            ' entry reaches groups 4 to 6 through this test.
                            If lbMotivatieBlootstelling = lbSelectieTekst Then
                                If lsTitel = "" Then lsTitel = Loader.ResourceLoader.DecryptString(23368)
                                If lsTitel = Loader.ResourceLoader.DecryptString(23374) Then
                                    If lsVolgnrOVReg = Loader.ResourceLoader.DecryptString(23380) Then
                                        Group4MatchACount += 1
                                    ElseIf lsVolgnrOVReg = Loader.ResourceLoader.DecryptString(23386) Then
                                        Group4MatchBCount += 1
                                    ElseIf lsVolgnrOVReg = Loader.ResourceLoader.DecryptString(23392) Then
                                        Group4MatchCCount += 1
                                    Else
                                        Group4OtherCount += 1
                                    End If
                                ElseIf lsTitel = Loader.ResourceLoader.DecryptString(23398) Then
                                    If lsVolgnrOVReg = Loader.ResourceLoader.DecryptString(23404) Then
                                        Group5MatchACount += 1
                                    ElseIf lsVolgnrOVReg = Loader.ResourceLoader.DecryptString(23410) Then
                                        Group5MatchBCount += 1
                                    ElseIf lsVolgnrOVReg = Loader.ResourceLoader.DecryptString(23416) Then
                                        Group5MatchCCount += 1
                                    Else
                                        Group5OtherCount += 1
                                    End If
                                Else
                                    If lsVolgnrOVReg = Loader.ResourceLoader.DecryptString(23422) Then
                                        Group6MatchACount += 1
                                    ElseIf lsVolgnrOVReg = Loader.ResourceLoader.DecryptString(23428) Then
                                        Group6MatchBCount += 1
                                    ElseIf lsVolgnrOVReg = Loader.ResourceLoader.DecryptString(23434) Then
                                        Group6MatchCCount += 1
                                    Else
                                        Group6OtherCount += 1
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Vrijwaring"

    ''' <summary>
    ''' Warns when the free space on the given drive or path falls below ldGrenswaarde, measured in
    ''' units of 1024³ bytes. Any failure to read the space leaves ldFreeSpace at -1, which
    ''' suppresses the warning instead of raising an error.
    ''' </summary>
    Public Sub CheckDiskSpace(ByVal lsDisk As String, ByVal ldGrenswaarde As Double, ByVal lsMessage1 As String, ByVal lsMessage2 As String, ByVal lsMessage3 As String, ByVal lsMessage4 As String)
        Dim ldFreeSpace As Double = -1
        Dim lsDrive As String
        ' Compares the two characters after the first with a loaded marker. When they differ, the
        ' whole string goes to GetDiskFreeSpaceEx. Otherwise the first three characters are passed
        ' to DriveInfo.
        If Not lsDisk.Substring(1, 2) = Loader.ResourceLoader.DecryptString(23512) Then
            lsDrive = lsDisk
            Dim ldAvailable As Long
            Dim ldTotal As Long
            Dim ldTotalFree As Long
            Try
                ' GetDiskFreeSpaceEx fills ldAvailable with the bytes available to the calling
                ' user. If it returns False, ldFreeSpace stays -1.
                If GetDiskFreeSpaceEx(lsDrive, ldAvailable, ldTotal, ldTotalFree) Then
                    ldFreeSpace = ldAvailable
                End If
            Catch ex As Exception
                ldFreeSpace = -1
            End Try
        Else
            Try
                ' Only the first three characters are used as the drive name, so any folder part
                ' of lsDisk is ignored on this path.
                lsDrive = lsDisk.Substring(0, 3)
                Dim Drive = My.Computer.FileSystem.GetDriveInfo(lsDrive)
                ldFreeSpace = Drive.AvailableFreeSpace
            Catch ex As Exception
                ldFreeSpace = -1
            End Try
        End If

        ' Both the -1 failure value and exactly zero free bytes skip the conversion and the
        ' warning.
        If ldFreeSpace > 0 Then
            Try
                ' Three divisions by 1024 turn bytes into units of 1024³. For example,
                ' 5,368,709,120 bytes becomes 5.0, so ldGrenswaarde must be given in the same
                ' units.
                ldFreeSpace /= 1024
                ldFreeSpace /= 1024
                ldFreeSpace /= 1024
            Catch ex As Exception
                ldFreeSpace = -1
            End Try
            If ldFreeSpace > 0 And ldFreeSpace < ldGrenswaarde Then
                Dim lsVrijGehouden As String
                ' Thresholds below 1 use a different format string and suffix from larger ones, so
                ' a fractional limit such as 0.5 is shown in its own format.
                If ldGrenswaarde < 1 Then
                    lsVrijGehouden = Format(ldGrenswaarde, Loader.ResourceLoader.DecryptString(23520)) & Loader.ResourceLoader.DecryptString(23538)
                Else
                    lsVrijGehouden = Format(ldGrenswaarde, Loader.ResourceLoader.DecryptString(23548)) & Loader.ResourceLoader.DecryptString(23566)
                End If
                ' The message interleaves the caller's four texts with the measured free space,
                ' the formatted threshold and the drive string, in that order, and is shown as an
                ' exclamation box titled with AppTitle.
                MsgBox(lsMessage1 & Loader.ResourceLoader.DecryptString(23576) & Format(ldFreeSpace, Loader.ResourceLoader.DecryptString(23584)) & Loader.ResourceLoader.DecryptString(23602) & lsMessage2 & Loader.ResourceLoader.DecryptString(23616) & lsVrijGehouden & Loader.ResourceLoader.DecryptString(23624) & lsMessage3 & Loader.ResourceLoader.DecryptString(23634) & lsDrive & Loader.ResourceLoader.DecryptString(23642) & lsMessage4, MsgBoxStyle.Exclamation, AppTitle)
            End If
        End If
    End Sub

#End Region

End Class

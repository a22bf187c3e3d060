' Builds a per-inspector exposure summary for a project and returns it as one string.
' BepaalWaardeBlootstellingsregistratieProject merges the key and data records, asks
' BlootstellingsRegistratieBepaalInspecteurs for the distinct inspector names, then loops over
' those inspectors. For each inspector it resets the shared Group counters and lets
' BlootstellingsRegistratieBepaalAantallen fill them. It then weighs each non-zero counter by its
' configured exposure setting, and AddBlootstellingInspecteur appends the readable detail for each
' category. Arrays throughout are 1-based, and index 0 is left unused.
Imports System.Data.OleDb
Imports RALVORIA.General
Imports AForge.Video
Imports AForge.Video.DirectShow
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports AxTX4OLELib
Imports MelleRia.GlobaleEnumeraties
Partial Public Class Algemeen


    ''' <summary>
    ''' Returns the resource-string header followed by one entry per inspector, or a resource error
    ''' text when there are no records or when an exposure setting is empty.
    ''' </summary>
    Public Function BepaalWaardeBlootstellingsregistratieProject(ByVal liNr14Records As Integer, ByVal ls14records() As String, ByVal liRecords As Integer, ByVal lsRecordsKey() As String, ByVal lsRecordsData() As String, ByVal TEKSTEN As String()) As String

        ' When IsActivated is False the method returns an empty string and no work is done.
        If IsActivated = False Then Return ""

        ' Either record count below 1 stops the method early with a resource message.
        If liNr14Records < 1 Or liRecords < 1 Then Return Loader.ResourceLoader.DecryptString(22218)

        Dim liMethode As Integer
        ' ReadIniAlgemeen is called before the lsBlootstelling* settings are checked, because
        ' those settings are read from the class fields it sets.
        ReadIniAlgemeen()

        'Controleer Methode bepalen
        Integer.TryParse(lsBlootstellingMethodeBepalen, liMethode)
        ' Any value that does not parse to 1 or 2, including an empty string, replaces the method
        ' setting with a fixed resource value.
        If liMethode <> 1 And liMethode <> 2 Then
            lsBlootstellingMethodeBepalen = Loader.ResourceLoader.DecryptString(22234)
        End If

        ' All twelve exposure settings must be non-empty, since each is later passed through CInt
        ' as a time value.
        If lsBlootstellingHechtgebondenMateriaal = "" Or
            lsBlootstellingHechtgebondenLucht = "" Or
            lsBlootstellingHechtgebondenKleef = "" Or
            lsBlootstellingHechtgebondenVeeg = "" Or
            lsBlootstellingNietHechtgebondenMateriaal = "" Or
            lsBlootstellingNietHechtgebondenLucht = "" Or
            lsBlootstellingNietHechtgebondenKleef = "" Or
            lsBlootstellingNietHechtgebondenVeeg = "" Or
            lsBlootstellingOnbekendMateriaal = "" Or
            lsBlootstellingOnbekendLucht = "" Or
            lsBlootstellingOnbekendKleef = "" Or
            lsBlootstellingOnbekendVeeg = "" Then
            Return Loader.ResourceLoader.DecryptString(22240)
        End If

        '--------------------------

        Dim ls25records(liRecords) As String
        ' lsRecordsKey and lsRecordsData need at least liRecords + 1 elements, because only
        ' indexes 1 to liRecords are read and each merged record is key, separator, data.
        For i As Integer = 1 To liRecords
            ls25records(i) = lsRecordsKey(i) & Loader.ResourceLoader.DecryptString(22256) & lsRecordsData(i)
        Next

        Dim iGevonden As Integer = 0
        ' This starts as a single unused slot at index 0, and
        ' BlootstellingsRegistratieBepaalInspecteurs grows it ByRef.
        Dim lsInspecteurs(iGevonden) As String

        '1. Bepaal alle Inspecteurs
        BlootstellingsRegistratieBepaalInspecteurs(iGevonden, lsInspecteurs, liRecords, ls25records)
        ' If no inspector was found, a default resource name is added so the loop below still
        ' produces one entry.
        If iGevonden = 0 Then
            iGevonden += 1
            ReDim Preserve lsInspecteurs(iGevonden)
            lsInspecteurs(iGevonden) = Loader.ResourceLoader.DecryptString(22262)
        End If

        Dim s03 As String = ""
        For g As Integer = 1 To iGevonden

            ' The Group counters are class-level state read after the next call, and resetting
            ' them here keeps one inspector's counts out of the next inspector's entry.
            ResetPendingCounters()

            '2. Lees voor de Inspecteur de Blootstellingswaarden

            Dim lsUitvoer As String = ""
            Dim lsParameter As String = Loader.ResourceLoader.DecryptString(22282)

            ' Inspector g is identified by its index into lsInspecteurs, and the full record sets
            ' are passed again for each inspector.
            BlootstellingsRegistratieBepaalAantallen(g,
           lsInspecteurs, liNr14Records, ls14records, liRecords, ls25records,
          lsUitvoer, Loader.ResourceLoader.DecryptString(22288),
          lsParameter,
          TEKSTEN)



            ' Inspectors without pending counts get only their name and a fixed resource suffix in
            ' the else branch.
            If HasPendingCounts() Then

                ' The total is a Long because it sums up to twelve count-times-minutes products.
                Dim lGedetailleerdGemiddelde As Long = 0
                Dim lsPerInspecteur As String

                lGedetailleerdGemiddelde = 0
                lsPerInspecteur = ""

                Try

                    ' Group5 pairs with the Hechtgebonden settings, Group6 with NietHechtgebonden
                    ' and Group4 with Onbekend; Other, MatchA, MatchB and MatchC map to Materiaal,
                    ' Lucht, Kleef and Veeg, with text ids 2887 to 2890 and 2891 to 2893. For
                    ' example, Group5OtherCount 3 with setting "10" and Group6MatchACount 2 with
                    ' "15" gives a total of 30 + 30 = 60.
                    If Group5OtherCount > 0 Then AddBlootstellingInspecteur(lsPerInspecteur, Group5OtherCount, lsBlootstellingHechtgebondenMateriaal, TEKST(2887, TEKSTEN, Loader.ResourceLoader.DecryptString(22312)), TEKST(2891, TEKSTEN, Loader.ResourceLoader.DecryptString(22318)), TEKSTEN) : lGedetailleerdGemiddelde += (Group5OtherCount * CInt(lsBlootstellingHechtgebondenMateriaal))
                    If Group5MatchACount > 0 Then AddBlootstellingInspecteur(lsPerInspecteur, Group5MatchACount, lsBlootstellingHechtgebondenLucht, TEKST(2888, TEKSTEN, Loader.ResourceLoader.DecryptString(22324)), TEKST(2891, TEKSTEN, Loader.ResourceLoader.DecryptString(22330)), TEKSTEN) : lGedetailleerdGemiddelde += (Group5MatchACount * CInt(lsBlootstellingHechtgebondenLucht))
                    If Group5MatchBCount > 0 Then AddBlootstellingInspecteur(lsPerInspecteur, Group5MatchBCount, lsBlootstellingHechtgebondenKleef, TEKST(2889, TEKSTEN, Loader.ResourceLoader.DecryptString(22336)), TEKST(2891, TEKSTEN, Loader.ResourceLoader.DecryptString(22342)), TEKSTEN) : lGedetailleerdGemiddelde += (Group5MatchBCount * CInt(lsBlootstellingHechtgebondenKleef))
                    If Group5MatchCCount > 0 Then AddBlootstellingInspecteur(lsPerInspecteur, Group5MatchCCount, lsBlootstellingHechtgebondenVeeg, TEKST(2890, TEKSTEN, Loader.ResourceLoader.DecryptString(22348)), TEKST(2891, TEKSTEN, Loader.ResourceLoader.DecryptString(22354)), TEKSTEN) : lGedetailleerdGemiddelde += (Group5MatchCCount * CInt(lsBlootstellingHechtgebondenVeeg))
                    If Group6OtherCount > 0 Then AddBlootstellingInspecteur(lsPerInspecteur, Group6OtherCount, lsBlootstellingNietHechtgebondenMateriaal, TEKST(2887, TEKSTEN, Loader.ResourceLoader.DecryptString(22360)), TEKST(2892, TEKSTEN, Loader.ResourceLoader.DecryptString(22366)), TEKSTEN) : lGedetailleerdGemiddelde += (Group6OtherCount * CInt(lsBlootstellingNietHechtgebondenMateriaal))
                    If Group6MatchACount > 0 Then AddBlootstellingInspecteur(lsPerInspecteur, Group6MatchACount, lsBlootstellingNietHechtgebondenLucht, TEKST(2888, TEKSTEN, Loader.ResourceLoader.DecryptString(22372)), TEKST(2892, TEKSTEN, Loader.ResourceLoader.DecryptString(22378)), TEKSTEN) : lGedetailleerdGemiddelde += (Group6MatchACount * CInt(lsBlootstellingNietHechtgebondenLucht))
                    If Group6MatchBCount > 0 Then AddBlootstellingInspecteur(lsPerInspecteur, Group6MatchBCount, lsBlootstellingNietHechtgebondenKleef, TEKST(2889, TEKSTEN, Loader.ResourceLoader.DecryptString(22384)), TEKST(2892, TEKSTEN, Loader.ResourceLoader.DecryptString(22390)), TEKSTEN) : lGedetailleerdGemiddelde += (Group6MatchBCount * CInt(lsBlootstellingNietHechtgebondenKleef))
                    If Group6MatchCCount > 0 Then AddBlootstellingInspecteur(lsPerInspecteur, Group6MatchCCount, lsBlootstellingNietHechtgebondenVeeg, TEKST(2890, TEKSTEN, Loader.ResourceLoader.DecryptString(22396)), TEKST(2892, TEKSTEN, Loader.ResourceLoader.DecryptString(22402)), TEKSTEN) : lGedetailleerdGemiddelde += (Group6MatchCCount * CInt(lsBlootstellingNietHechtgebondenVeeg))
                    If Group4OtherCount > 0 Then AddBlootstellingInspecteur(lsPerInspecteur, Group4OtherCount, lsBlootstellingOnbekendMateriaal, TEKST(2887, TEKSTEN, Loader.ResourceLoader.DecryptString(22408)), TEKST(2893, TEKSTEN, Loader.ResourceLoader.DecryptString(22414)), TEKSTEN) : lGedetailleerdGemiddelde += (Group4OtherCount * CInt(lsBlootstellingOnbekendMateriaal))
                    If Group4MatchACount > 0 Then AddBlootstellingInspecteur(lsPerInspecteur, Group4MatchACount, lsBlootstellingOnbekendLucht, TEKST(2888, TEKSTEN, Loader.ResourceLoader.DecryptString(22420)), TEKST(2893, TEKSTEN, Loader.ResourceLoader.DecryptString(22426)), TEKSTEN) : lGedetailleerdGemiddelde += (Group4MatchACount * CInt(lsBlootstellingOnbekendLucht))
                    If Group4MatchBCount > 0 Then AddBlootstellingInspecteur(lsPerInspecteur, Group4MatchBCount, lsBlootstellingOnbekendKleef, TEKST(2889, TEKSTEN, Loader.ResourceLoader.DecryptString(22432)), TEKST(2893, TEKSTEN, Loader.ResourceLoader.DecryptString(22438)), TEKSTEN) : lGedetailleerdGemiddelde += (Group4MatchBCount * CInt(lsBlootstellingOnbekendKleef))
                    If Group4MatchCCount > 0 Then AddBlootstellingInspecteur(lsPerInspecteur, Group4MatchCCount, lsBlootstellingOnbekendVeeg, TEKST(2890, TEKSTEN, Loader.ResourceLoader.DecryptString(22444)), TEKST(2893, TEKSTEN, Loader.ResourceLoader.DecryptString(22450)), TEKSTEN) : lGedetailleerdGemiddelde += (Group4MatchCCount * CInt(lsBlootstellingOnbekendVeeg))

                Catch ex As Exception

                End Try


                ' Each entry is the inspector name, the weighted total and the detail text, joined
                ' and closed by resource separators. If a conversion inside the Try fails, the
                ' categories after it are skipped, and the total and detail gathered so far are
                ' still appended.
                s03 &= lsInspecteurs(g) & Loader.ResourceLoader.DecryptString(22456) & lGedetailleerdGemiddelde.ToString & Loader.ResourceLoader.DecryptString(22462) & lsPerInspecteur & Loader.ResourceLoader.DecryptString(22470)
            Else
                s03 = s03 & lsInspecteurs(g) & Loader.ResourceLoader.DecryptString(22476)
            End If
        Next

        ' The cursor is reset and pending window messages are processed before the result is
        ' returned.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Application.DoEvents()

        'Maak UniversalResult
        Return Loader.ResourceLoader.DecryptString(22490) & s03


    End Function


    ''' <summary>
    ''' Appends one category fragment to lsPerInspecteur (ByRef) with the count, sample kind,
    ''' binding kind, time per sample and product. Callers pass only counts above zero.
    ''' </summary>
    Public Sub AddBlootstellingInspecteur(ByRef lsPerInspecteur As String, ByVal liAantal As Integer, ByVal lsBlootstellingTijd As String, ByVal lsTermSoortMonster As String, ByVal lsTermGebondenheid As String, ByVal TEKSTEN As String())

        ' A separator goes in only before the second and later fragments, so the text never starts
        ' with one.
        If lsPerInspecteur <> "" Then lsPerInspecteur &= Loader.ResourceLoader.DecryptString(22500)
        lsPerInspecteur &= Loader.ResourceLoader.DecryptString(22508)

        lsPerInspecteur &= liAantal.ToString() & Loader.ResourceLoader.DecryptString(22522)
        lsPerInspecteur &= lsTermSoortMonster
        ' A plural suffix follows the sample term when liAantal exceeds 1.
        If liAantal > 1 Then lsPerInspecteur &= Loader.ResourceLoader.DecryptString(22528)
        lsPerInspecteur &= Loader.ResourceLoader.DecryptString(22534)

        lsPerInspecteur &= lsTermGebondenheid
        lsPerInspecteur &= Loader.ResourceLoader.DecryptString(22540)
        lsPerInspecteur &= TEKST(2894, TEKSTEN, Loader.ResourceLoader.DecryptString(22546))

        lsPerInspecteur &= Loader.ResourceLoader.DecryptString(22552)

        lsPerInspecteur &= lsBlootstellingTijd
        lsPerInspecteur &= Loader.ResourceLoader.DecryptString(22558)
        lsPerInspecteur &= TEKST(2895, TEKSTEN, Loader.ResourceLoader.DecryptString(22564))

        lsPerInspecteur &= Loader.ResourceLoader.DecryptString(22570)
        ' This product matches the amount the caller adds to its total; for example liAantal 3
        ' with lsBlootstellingTijd "10" appends 30.
        lsPerInspecteur &= (liAantal * CInt(lsBlootstellingTijd))
        lsPerInspecteur &= Loader.ResourceLoader.DecryptString(22576)
        lsPerInspecteur &= TEKST(2896, TEKSTEN, Loader.ResourceLoader.DecryptString(22582))


    End Sub


    ''' <summary>
    ''' Scans the merged records and appends each distinct inspector name to lsInspecteurs, growing
    ''' the array and liNrInspecteurs ByRef from their current contents.
    ''' </summary>
    Public Sub BlootstellingsRegistratieBepaalInspecteurs(ByRef liNrInspecteurs As Integer, ByRef lsInspecteurs() As String, ByVal liRecords As Integer, ByVal lsRecords() As String)

        Dim lbNieuw As Boolean
        Dim lsInspecteur, lsVeld As String

        ' If an exception occurs, the scan stops, and the names added so far stay in the ByRef
        ' array and count.
        Try

            For lr As Integer = 1 To liRecords

                ' Only records starting with this resource prefix are treated as inspector
                ' records.
                If lsRecords(lr).StartsWith(Loader.ResourceLoader.DecryptString(22588)) Then

                    ' Field 6 of a matching record holds the inspector text, which may contain
                    ' several names.
                    lsInspecteur = GetField(lsRecords(lr), 6)
                    ' An empty field becomes a default resource name, so every matching record
                    ' contributes at least one name.
                    If lsInspecteur = "" Then lsInspecteur = Loader.ResourceLoader.DecryptString(22596)

                    ' These replacements run in this fixed order before the text is split, so the
                    ' output of one can be matched by a later one.
                    lsInspecteur = lsInspecteur.Replace(Loader.ResourceLoader.DecryptString(22616), Loader.ResourceLoader.DecryptString(22624))
                    lsInspecteur = lsInspecteur.Replace(Loader.ResourceLoader.DecryptString(22630), Loader.ResourceLoader.DecryptString(22638))
                    lsInspecteur = lsInspecteur.Replace(Loader.ResourceLoader.DecryptString(22644), Loader.ResourceLoader.DecryptString(22654))
                    lsInspecteur = lsInspecteur.Replace(Loader.ResourceLoader.DecryptString(22660), Loader.ResourceLoader.DecryptString(22670))
                    lsInspecteur = lsInspecteur.Replace(Loader.ResourceLoader.DecryptString(22676), Loader.ResourceLoader.DecryptString(22686))
                    lsInspecteur = lsInspecteur.Replace(Loader.ResourceLoader.DecryptString(22692), Loader.ResourceLoader.DecryptString(22702))
                    lsInspecteur = lsInspecteur.Replace(Loader.ResourceLoader.DecryptString(22708), Loader.ResourceLoader.DecryptString(22720))
                    lsInspecteur = lsInspecteur.Replace(Loader.ResourceLoader.DecryptString(22726), Loader.ResourceLoader.DecryptString(22738))
                    lsInspecteur = lsInspecteur.Replace(Loader.ResourceLoader.DecryptString(22744), Loader.ResourceLoader.DecryptString(22758))
                    lsInspecteur = lsInspecteur.Replace(Loader.ResourceLoader.DecryptString(22764), Loader.ResourceLoader.DecryptString(22778))
                    lsInspecteur = lsInspecteur.Replace(Loader.ResourceLoader.DecryptString(22784), Loader.ResourceLoader.DecryptString(22790))
                    lsInspecteur = lsInspecteur.Replace(Loader.ResourceLoader.DecryptString(22796), Loader.ResourceLoader.DecryptString(22802))

                    ' A resource suffix is appended before the text is split into parts.
                    lsInspecteur &= Loader.ResourceLoader.DecryptString(22808)

                    Dim lnvs As Integer = 0

                    ' Parts are read by position starting at 1, and the first empty part ends the
                    ' loop, so nothing after an empty part is read.
                    Do
                        lnvs += 1
                        lsVeld = GetField(lsInspecteur, lnvs)

                        If lsVeld = "" Then
                            Exit Do
                        Else
                            lbNieuw = True

                            If liNrInspecteurs > 0 Then

                                For i As Integer = 1 To liNrInspecteurs
                                    ' Stored names are trimmed and uppercased, but the new part is
                                    ' only uppercased, so a part with surrounding spaces never
                                    ' matches and is added as new.
                                    If lsInspecteurs(i).Trim.ToUpper = lsVeld.ToUpper Then
                                        lbNieuw = False
                                        Exit For
                                    End If
                                Next

                            End If

                            If lbNieuw = True Then
                                'toevoegen aan lijst
                                liNrInspecteurs += 1
                                ' ReDim Preserve keeps earlier names and adds one slot, which
                                ' keeps the list 1-based with liNrInspecteurs as its last index.
                                ReDim Preserve lsInspecteurs(liNrInspecteurs)
                                lsInspecteurs(liNrInspecteurs) = lsVeld
                            End If

                        End If
                    Loop


                End If

            Next

        Catch ex As Exception

        End Try


    End Sub

End Class

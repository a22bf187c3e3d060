' Validates date text typed by the user against the date layout of the current culture, and keeps
' the MELDDATA.DAT configuration file present in its version 2.0 key=value layout. VALDATES drives
' the date work. It formats a fixed probe date to learn the separator, field order, zero padding
' and year length. It then rewrites spelled-out months through VervangDatumTekst, splits the text
' with ValSeperator, ranks field positions with WijsPosDag and puts the normalised parts back with
' WijsTempToe. While gsDateFormat is empty, a run that gets past the day and month checks also
' builds that format string, which later runs leave as it is. ValideerMelddata finds the settings
' file in the two configuration folders, either creating it with empty values or converting an
' older line-by-line layout, and CheckCfgMap decides which folder a configuration file is read
' from.
Imports IxdeRa
Imports System.Data.SqlClient

Imports System.IO
Imports RALVORIA.Graphics

Imports MySql.Data.MySqlClient

Imports System.Text

Partial Module Opstarten


    ''' <summary>
    ''' Checks ControleDatum and, when it is valid, returns it in ControleDatumUit as day, month and
    ''' year joined by the culture separator, in the culture's field order and with padding matched
    ''' to the probe date. Correct reports the outcome. On failure Correct is False and
    ''' ControleDatumUit is left untouched. Example, when the probe renders as 5-2-1999: the input
    ''' "5 februari 24" becomes "5-2-2024".
    ''' </summary>
    Public Sub VALDATES(ByVal ControleDatum As String, ByRef ControleDatumUit As String, ByRef Correct As Boolean)
        Dim lsDatum As String
        Dim lsDatumOK As Boolean
        Dim lsPDag As Integer, lsRDag As Integer
        Dim lsMaandTekst As String
        Dim Dag_Dag As Integer, Maand_Dag As Integer, Jaar_Dag As Integer
        Dim SeperatorLog As String = ""
        Dim STEMP0 As String
        Dim STEMP1 As String = ""
        Dim STEMP2 As String = ""
        Dim STEMP3 As String = ""
        Dim STEMP4 As String
        Dim STEMP_Dag As String
        Dim STEMP_Maand As String
        Dim STEMP_Jaar As String, i As Integer
        Dim lxA As Integer, lxB As Integer, lxC As Integer
        Dim lsSCJaar As String
        Dim lsSCMaand As String
        Dim lsMeldingOK As String

        ' A zero date, with either a two- or a four-digit year, means no date at all: it is
        ' accepted and the result is cleared to empty.
        If ControleDatum = "1-1-00 0:00:00" Or ControleDatum = "1-01-00 0:00:00" _
            Or ControleDatum = "01-1-00 0:00:00" Or ControleDatum = "01-01-00 0:00:00" _
            Or ControleDatum = "1-1-0000 0:00:00" Or ControleDatum = "1-01-0000 0:00:00" _
            Or ControleDatum = "01-1-0000 0:00:00" Or ControleDatum = "01-01-0000 0:00:00" Then
            ControleDatumUit = ""
            Correct = True
        Else
            'Als tijd gebruikt wordt deze vrijstemmen
            If InStr(ControleDatum, "00:00:00", vbBinaryCompare) > 0 Then
                ControleDatum = Trim(Left(ControleDatum, InStr(ControleDatum, "00:00:00", vbBinaryCompare) - 1))
            End If
            If InStr(ControleDatum, "0:00:00", vbBinaryCompare) > 0 Then
                ControleDatum = Trim(Left(ControleDatum, InStr(ControleDatum, "0:00:00", vbBinaryCompare) - 1))
            End If

            Correct = True
            ' Formatting the probe date 5 February 1999 with the current culture reveals that
            ' culture's layout. The loop below takes the first non-digit character as the field
            ' separator, e.g. "-" for 5-2-1999.
            lsDatum = DateValue("Feb 5 99").ToString()
            For i = 1 To Len(lsDatum)
                'Zoek maand seperator (dit geldt standaard)
                If Mid(lsDatum, i, 1) < "0" Or Mid(lsDatum, i, 1) > "9" Then
                    SeperatorLog = Mid(lsDatum, i, 1)
                    Exit For
                End If
            Next i


            ' Three flags come from the probe text: lsMaandTekst is "1" when the year shows four
            ' digits, lsSCMaand when the day shows as 05, and lsSCJaar when the month shows as 02.
            ' Each search also leaves the field's position in lxA (year), lxC (day) or lxB
            ' (month), falling back to the unpadded digits.
            lsMaandTekst = "0"

            'Is een jaartal opgegeven in lange vorm
            lxA = InStr(lsDatum, "1999")
            If lxA > 0 Then
                lsMaandTekst = "1"
            Else
                lxA = InStr(lsDatum, "99")
            End If

            lsSCMaand = "0"
            lxC = InStr(lsDatum, "05")
            If lxC > 0 Then
                lsSCMaand = "1"
            Else
                lxC = InStr(lsDatum, "5")
            End If

            lsSCJaar = "0"
            lxB = InStr(lsDatum, "02")
            If lxB > 0 Then
                lsSCJaar = "1"
            Else
                lxB = InStr(lsDatum, "2")
            End If

            ' Ranks each field by its position in the probe. For 5-2-1999 the positions 1, 3 and 5
            ' give day 1, month 2 and year 3; for 2/5/1999 the month comes first and the day
            ' second.
            WijsPosDag(Dag_Dag, lxC, lxA, lxB)
            WijsPosDag(Maand_Dag, lxB, lxC, lxA)
            WijsPosDag(Jaar_Dag, lxA, lxC, lxB)

            ' Spelled-out months are turned into numbers before splitting, so "5 februari 2024"
            ' reaches the split as 5-2-2024.
            STEMP0 = ControleDatum
            VervangDatumTekst(STEMP0, SeperatorLog)

            ValSeperator(STEMP0, lsDatumOK, SeperatorLog, lsPDag, lsRDag)
            'Bij foutmelding. Ook andere waarden toestaan die normaal woorden zijn
            If Not lsDatumOK Then
                ' Retries with every non-digit treated as the separator, so "5.2.2024" with
                ' separator "-" becomes "5-2-2024". A second failure ends at Sluiten with Correct
                ' set to False.
                STEMP4 = ""
                For i = 1 To Len(STEMP0)
                    If Mid(STEMP0, i, 1) < "0" Or Mid(STEMP0, i, 1) > "9" Then
                        STEMP4 &= SeperatorLog
                    Else
                        STEMP4 &= Mid(STEMP0, i, 1)
                    End If
                Next i

                STEMP0 = STEMP4

                ValSeperator(STEMP0, lsDatumOK, SeperatorLog, lsPDag, lsRDag)
                If Not lsDatumOK Then
                    lsMeldingOK = "Ingevoerde datum is niet correct. Juiste opmaak moet bijvoorbeeld zijn: " & Date.Now.Date.ToString & "."
                    GoTo Sluiten
                End If
            End If

            ' These are the text before the first separator, the text between the two, and the
            ' text after the second. The third part may be empty, and the defaults below turn an
            ' empty part into "01".
            STEMP_Dag = Mid(STEMP0, 1, lsPDag - 1)
            STEMP_Maand = Mid(STEMP0, lsPDag + 1, lsRDag - lsPDag - 1)
            STEMP_Jaar = Mid(STEMP0, lsRDag + 1)

            ' Takes the day from whichever part the probe ranked as the day, then matches the
            ' probe's padding. "5" becomes "05" when the probe showed 05, and "05" becomes "5"
            ' when it showed 5.
            Select Case Dag_Dag
                Case 1
                    STEMP1 = STEMP_Dag
                Case 2
                    STEMP1 = STEMP_Maand
                Case 3
                    STEMP1 = STEMP_Jaar
            End Select

            If STEMP1 = "" Then
                STEMP1 = "01"
            End If

            If lsSCMaand = "1" And Len(STEMP1) < 2 Then
                STEMP1 = "0" & STEMP1
            Else
                If lsSCMaand = "0" And Len(STEMP1) = 2 Then
                    If Mid(STEMP1, 1, 1) = "0" Then
                        STEMP1 = Mid(STEMP1, 2, 1)
                    End If
                End If
            End If

            ' The month is chosen and padded the same way, following whether the probe showed 02.
            Select Case Maand_Dag
                Case 1
                    STEMP2 = STEMP_Dag
                Case 2
                    STEMP2 = STEMP_Maand
                Case 3
                    STEMP2 = STEMP_Jaar
            End Select

            If STEMP2 = "" Then
                STEMP2 = "01"
            End If

            If lsSCJaar = "1" And Len(STEMP2) < 2 Then
                STEMP2 = "0" & STEMP2
            Else
                If lsSCJaar = "0" And Len(STEMP2) = 2 Then
                    If Mid(STEMP2, 1, 1) = "0" Then
                        STEMP2 = Mid(STEMP2, 2, 1)
                    End If
                End If
            End If
            ' The year part is padded to at least two digits and then fitted to the probe's year
            ' length.
            Select Case Jaar_Dag
                Case 1
                    STEMP3 = STEMP_Dag
                Case 2
                    STEMP3 = STEMP_Maand
                Case 3
                    STEMP3 = STEMP_Jaar
            End Select

            If STEMP3 = "" Then
                STEMP3 = "01"
            End If

            If Len(STEMP3) = 1 Then
                STEMP3 = "0" & STEMP3
            End If

            'Jaar3 Controleren
            If lsMaandTekst = "1" And Len(STEMP3) < 4 Then
                On Error Resume Next
                If CInt(STEMP3) > 50 Then
                    STEMP3 = "19" & STEMP3
                Else
                    STEMP3 = "20" & STEMP3
                End If
                On Error GoTo 0
            Else
                If lsMaandTekst = "0" And Len(STEMP3) = 4 Then
                    STEMP3 = Mid(STEMP3, 3, 2)
                End If
            End If

            Dim i2 As Integer, i3 As Integer, i4 As Integer
            Dim lsErr As Integer
            Dim lsMaanden As Integer
            Dim STMP As String
            lsErr = 0
            ' Any non-numeric part makes CInt raise an error. ErrorControle then sets lsErr and
            ' resumes at the next statement, so all three conversions run and the flag is checked
            ' once afterwards.
            On Error GoTo ErrorControle
            'Er mag geen tekst voorkomen
            i2 = CInt(STEMP1)
            i3 = CInt(STEMP2)
            i4 = CInt(STEMP3)
            On Error GoTo 0
            ' With all parts numeric, the day is checked against the month's length first and the
            ' month against 1 to 12 second. Each failure only sets the message text and falls
            ' through to Sluiten, where Correct becomes False.
            If lsErr = 1 Then
                lsMeldingOK = "Ingevoerde datum is niet correct. Juiste opmaak moet bijvoorbeeld zijn: " & Date.Now.Date.ToString & "."
            Else
                'Dag 30/31 dagen maand controle

                Select Case CDbl(STEMP2)
                    Case 1, 3, 5, 7, 8, 10, 12
                        lsMaanden = 31
                    Case 4, 6, 9, 11
                        lsMaanden = 30
                    Case 2
                        ' A two-digit year is expanded here, with "20" below 50 and "19"
                        ' otherwise, before the Gregorian leap test. So February 2024 and February
                        ' 2000 give 29 days, and February 1900 gives 28.
                        STMP = STEMP3

                        If Len(STMP) = 2 Then
                            If CDbl(STMP) < 50 Then
                                STMP = "20" & STMP
                            Else
                                STMP = "19" & STMP
                            End If
                        End If


                        If (CDbl(STMP) Mod 4 = 0 And CDbl(STMP) Mod 100 <> 0) Or CDbl(STMP) Mod 400 = 0 Then
                            lsMaanden = 29
                        Else
                            lsMaanden = 28
                        End If
                    ' Months outside 1 to 12 land here and are rejected afterwards by the
                    ' month-range check.
                    Case Else
                        lsMaanden = 31
                End Select

                If CDbl(STEMP1) < 1 Or CDbl(STEMP1) > lsMaanden Then
                    lsMeldingOK = "Ingevoerde datum is niet correct. Dag van de maand is groter dan het toegestane voor deze maand (" & lsMaanden.ToString & "). Datumopmaak: " & Date.Now.Date.ToString & "."
                Else
                    If CDbl(STEMP2) < 1 Or CDbl(STEMP2) > 12 Then
                        lsMeldingOK = "Ingevoerde datum is niet correct. Maand van het jaar is groter dan 12 of kleiner dan 1. Datumopmaak: " & Date.Now.Date.ToString & "."
                    Else
                        ' The normalised day, month and year go back into the slots they were read
                        ' from, so the rebuilt string keeps the culture's field order.
                        WijsTempToe(Dag_Dag, STEMP1, STEMP_Dag, STEMP_Maand, STEMP_Jaar)
                        WijsTempToe(Maand_Dag, STEMP2, STEMP_Dag, STEMP_Maand, STEMP_Jaar)
                        WijsTempToe(Jaar_Dag, STEMP3, STEMP_Dag, STEMP_Maand, STEMP_Jaar)

                        ' Built only while gsDateFormat is empty. Each of the three positions gets
                        ' d or dd, M or MM, or a year pattern, following the probe's padding and
                        ' year length; the parts are joined by the separator and followed by a
                        ' time pattern. For a probe shown as 5-2-1999 this gives "d-M-yyyy HH:mm".
                        If gsDateFormat = "" Then
                            'Creer Datum Formaat
                            If Dag_Dag = 1 Then
                                gsDateFormat &= "d"
                                If lsSCMaand = "1" Then
                                    gsDateFormat &= "d"
                                End If
                            ElseIf Maand_Dag = 1 Then
                                gsDateFormat &= "M"
                                If lsSCJaar = "1" Then
                                    gsDateFormat &= "M"
                                End If
                            ElseIf Jaar_Dag = 1 Then
                                gsDateFormat &= "yy"

                                If lsMaandTekst = "1" Then
                                    gsDateFormat &= "y"
                                End If
                            End If

                            gsDateFormat &= SeperatorLog

                            If Dag_Dag = 2 Then
                                gsDateFormat &= "d"
                                If lsSCMaand = "1" Then
                                    gsDateFormat &= "d"
                                End If
                            ElseIf Maand_Dag = 2 Then
                                gsDateFormat &= "M"
                                If lsSCJaar = "1" Then
                                    gsDateFormat &= "M"
                                End If
                            ElseIf Jaar_Dag = 2 Then
                                gsDateFormat &= "yy"

                                If lsMaandTekst = "1" Then
                                    gsDateFormat &= "y"
                                End If
                            End If

                            gsDateFormat &= SeperatorLog

                            If Dag_Dag = 3 Then
                                gsDateFormat &= "d"
                                If lsSCMaand = "1" Then
                                    gsDateFormat &= "d"
                                End If
                            ElseIf Maand_Dag = 3 Then
                                gsDateFormat &= "M"
                                If lsSCJaar = "1" Then
                                    gsDateFormat &= "M"
                                End If
                            ElseIf Jaar_Dag = 3 Then
                                gsDateFormat &= "yy"

                                If lsMaandTekst = "1" Then
                                    gsDateFormat &= "yy"
                                End If
                            End If

                            gsDateFormat &= " HH:mm"
                        End If
                        Dim lsStrDatum As String
                        lsStrDatum = STEMP_Dag & SeperatorLog & STEMP_Maand & SeperatorLog & STEMP_Jaar
                        Dim lsIntDatum As String

                        ' A final check that the rebuilt text parses as a date in the current
                        ' culture. DateValue errors are caught by ErrorControle, and only on
                        ' success is the result returned and the routine left before Sluiten.
                        lsErr = 0
                        On Error GoTo ErrorControle
                        'Er mag geen tekst voorkomen
                        lsIntDatum = DateValue(lsStrDatum).ToString()
                        On Error GoTo 0
                        If lsErr = 1 Then
                            lsMeldingOK = "Ingevoerde datum is niet correct. Juiste opmaak moet bijvoorbeeld zijn: " & Date.Now.Date.ToString & "."
                        Else
                            ControleDatumUit = lsStrDatum
                            Exit Sub
                        End If

                    End If

                End If
            End If
' Every rejecting path ends here, while the zero date and a successful check leave before reaching
' it, so arriving at this label always means the date was rejected.
Sluiten:
            Correct = False
            Exit Sub
' Error target for the CInt and DateValue steps: it records the failure in lsErr and resumes after
' the statement that failed.
ErrorControle:
            lsErr = 1
            Resume Next

        End If
    End Sub

    ''' <summary>
    ''' Writes lsItem into the first, second or third slot as Pos says; any other Pos leaves all
    ''' three unchanged.
    ''' </summary>
    Public Sub WijsTempToe(ByVal Pos As Integer, ByVal lsItem As String, ByRef lsTempPos1 As String, ByRef lsTempPos2 As String, ByRef lsTempPos3 As String)
        Select Case Pos
            Case 1
                lsTempPos1 = lsItem
            Case 2
                lsTempPos2 = lsItem
            Case 3
                lsTempPos3 = lsItem
        End Select
    End Sub


    ''' <summary>
    ''' Finds the first two separators in ValDatum and returns their positions in T1 and T2. lsDatum
    ''' is True only when both the first and the second part are non-empty. For example, "5-2-24"
    ''' gives T1 2, T2 4 and True, while "-2-24" and "5--24" give False. T2 is not updated when the
    ''' first separator is missing or leading.
    ''' </summary>
    Public Sub ValSeperator(ByRef ValDatum As String, ByRef lsDatum As Boolean, ByRef Seperator As String, ByRef T1 As Integer, ByRef T2 As Integer)

        lsDatum = False
        T1 = InStr(ValDatum, Seperator)
        If T1 > 1 Then
            T2 = InStr(T1 + 1, ValDatum, Seperator)
            If T2 > T1 + 1 Then
                lsDatum = True
            End If
        End If


    End Sub

    ''' <summary>
    ''' Rewrites a three-word date such as "5 Februari 2024" as "5-2-2024" (with separator "-").
    ''' Dutch and English month names in any letter case are mapped to their numbers, and any other
    ''' middle word is kept as it is. Runs of spaces count as one gap.
    ''' </summary>
    Public Sub VervangDatumTekst(ByRef STRINGIN As String, ByVal Seperator As String)


        Dim TMP As Integer

        Dim STRINGOUT As String
        STRINGOUT = Trim(STRINGIN)

        Dim STEMP1 As String, STEMP2 As String, STEMP3 As String, STEMP4 As String

        TMP = InStr(1, STRINGOUT, " ")
        If TMP > 0 Then

            STEMP1 = Mid(STRINGOUT, 1, TMP - 1)
            STRINGOUT = Trim(Mid(STRINGOUT, TMP))

            TMP = InStr(1, STRINGOUT, " ")
            If TMP > 0 Then

                STEMP2 = Mid(STRINGOUT, 1, TMP - 1)
                STEMP4 = Trim(Mid(STRINGOUT, TMP))

                ' Only exactly three words are converted. With fewer or more words, STRINGIN is
                ' left exactly as it came in, not even trimmed.
                If InStr(1, STEMP4, " ") < 1 Then


                    STEMP2 = UCase(STEMP2)
                    If STEMP2 = "JANUARI" Then
                        STEMP3 = "1"
                    ElseIf STEMP2 = "FEBRUARI" Then
                        STEMP3 = "2"
                    ElseIf STEMP2 = "MAART" Then
                        STEMP3 = "3"
                    ElseIf STEMP2 = "APRIL" Then
                        STEMP3 = "4"
                    ElseIf STEMP2 = "MEI" Then
                        STEMP3 = "5"
                    ElseIf STEMP2 = "JUNI" Then
                        STEMP3 = "6"
                    ElseIf STEMP2 = "JULI" Then
                        STEMP3 = "7"
                    ElseIf STEMP2 = "AUGUSTUS" Then
                        STEMP3 = "8"
                    ElseIf STEMP2 = "SEPTEMBER" Then
                        STEMP3 = "9"
                    ElseIf STEMP2 = "OKTOBER" Then
                        STEMP3 = "10"
                    ElseIf STEMP2 = "NOVEMBER" Then
                        STEMP3 = "11"
                    ElseIf STEMP2 = "DECEMBER" Then
                        STEMP3 = "12"
                    ElseIf STEMP2 = "JANUARY" Then
                        STEMP3 = "1"
                    ElseIf STEMP2 = "FEBRUARY" Then
                        STEMP3 = "2"
                    ElseIf STEMP2 = "MARCH" Then
                        STEMP3 = "3"
                    ElseIf STEMP2 = "APRIL" Then
                        STEMP3 = "4"
                    ElseIf STEMP2 = "MAY" Then
                        STEMP3 = "5"
                    ElseIf STEMP2 = "JUNE" Then
                        STEMP3 = "6"
                    ElseIf STEMP2 = "JULY" Then
                        STEMP3 = "7"
                    ElseIf STEMP2 = "AUGUST" Then
                        STEMP3 = "8"
                    ElseIf STEMP2 = "SEPTEMBER" Then
                        STEMP3 = "9"
                    ElseIf STEMP2 = "OCTOBER" Then
                        STEMP3 = "10"
                    ElseIf STEMP2 = "NOVEMBER" Then
                        STEMP3 = "11"
                    ElseIf STEMP2 = "DECEMBER" Then
                        STEMP3 = "12"
                    Else
                        STEMP3 = STEMP2
                    End If

                    STRINGOUT = STEMP1 & Seperator & STEMP3 & Seperator & STEMP4
                    STRINGIN = Trim(STRINGOUT)

                End If

            End If
        End If


    End Sub

    ''' <summary>
    ''' Gives TWaarde its rank among the three positions: 1 when it is the smallest, 3 when the
    ''' largest, 2 otherwise (e.g. 3 against 1 and 5 gives 2). A tie matches no branch and leaves
    ''' lsPos as it was.
    ''' </summary>
    Public Sub WijsPosDag(ByRef lsPos As Integer, ByVal TWaarde As Integer, ByVal TVerg1 As Integer, ByVal TVerg2 As Integer)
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

    ''' <summary>
    ''' Returns where a configuration file should be read from. A name containing ":\" is taken as a
    ''' full path. Otherwise the local config folder wins if the file exists there, then the central
    ''' folder. A file found in neither goes to the central folder if that folder exists, else to
    ''' the local one.
    ''' </summary>
    Public Function CheckCfgMap(ByVal lsFile As String) As String
        If InStr(lsFile, ":\") > 0 Then
            Return (lsFile)

        ElseIf File.Exists(gsDirConfig & lsFile) Then
            Return (gsDirConfig & lsFile)
        ElseIf File.Exists(gsDirConfigCentraal & lsFile) Then
            Return (gsDirConfigCentraal & lsFile)
        Else
            If Directory.Exists(gsDirConfigCentraal) Then
                Return (gsDirConfigCentraal & lsFile)
            End If
            Return (gsDirConfig & lsFile)
        End If
    End Function

    ''' <summary>
    ''' Makes sure MELDDATA.DAT exists in the version 2.0 layout: a "Versie=2.0" first line followed
    ''' by key=value lines. A missing file is created with empty values. A file whose first line is
    ''' not that marker is read in its older fixed line order and rewritten in the new layout.
    ''' </summary>
    Public Sub ValideerMelddata()
        'Voorlopig minimale instellingen...
        Dim ff2 As Integer

        Dim lsNaamA As String
        Dim lsFout As Integer
        Dim LsTestUit As String
        'Versie 2.0
        Dim lsNaamCI As String
        Dim lsContactPCI As String
        Dim lsAdresCI As String
        Dim lsPostcodeCI As String
        Dim lsPlaatsCI As String
        Dim lstTelCI As String
        Dim lstFaxCI As String
        Dim lsNaamII As String
        Dim lsContactPII As String
        Dim lsAdresII As String
        Dim lsPostcodeII As String
        Dim lsPlaatsII As String
        Dim lstTelII As String
        Dim lstFaxII As String
        Dim lsContactPtelII As String
        Dim lsAscertCodeII As String
        Dim lsEmailCI As String
        Dim lsEmailII As String
        Dim lsAdresAI As String
        Dim lsPostcodeAI As String
        Dim lsEmailAI As String


        lsNaamCI = ""
        lsContactPCI = ""
        lsAdresCI = ""
        lsPostcodeCI = ""
        lsPlaatsCI = ""
        lstTelCI = ""
        lstFaxCI = ""

        lsNaamII = ""
        lsContactPII = ""
        lsAdresII = ""
        lsPostcodeII = ""
        lsPlaatsII = ""
        lstTelII = ""
        lstFaxII = ""
        lsContactPtelII = ""
        lsAscertCodeII = ""

        lsEmailCI = ""
        lsEmailII = ""

        lsAdresAI = ""
        lsPostcodeAI = ""
        lsEmailAI = ""
        ' Runs only when the file is in neither folder. It is then created in the central folder
        ' when that folder exists, otherwise in the local one.
        If Not File.Exists(ProperPath(gsDirConfigCentraal) & "MELDDATA.DAT") And Not File.Exists(ProperPath(gsDirConfig) & "MELDDATA.DAT") Then
            lsFout = 0
            On Error GoTo MelddataFout
            If Directory.Exists(ProperPath(gsDirConfigCentraal)) Then
                lsNaamA = ProperPath(gsDirConfigCentraal) & "MELDDATA.DAT"
            Else
                lsNaamA = ProperPath(gsDirConfig) & "MELDDATA.DAT"
            End If

            ' If opening the file fails, control goes to MelddataFout, which sets lsFout and
            ' resumes, so the writes and the message below are skipped.
            Dim oStream As New System.IO.FileStream(lsNaamA, System.IO.FileMode.Create)
            Dim oStreamWriter As New System.IO.StreamWriter(oStream, System.Text.Encoding.Default)


            If lsFout = 0 Then


                oStreamWriter.WriteLine("Versie=2.0")

                oStreamWriter.WriteLine("Adres AI=" & lsAdresAI)
                oStreamWriter.WriteLine("Postcode/plaats AI=" & lsPostcodeAI)
                oStreamWriter.WriteLine("Email adres AI=" & lsEmailAI)
                oStreamWriter.WriteLine("Naam CI=" & lsNaamCI)
                oStreamWriter.WriteLine("Contactpersoon CI=" & lsContactPCI)
                oStreamWriter.WriteLine("Adres CI=" & lsAdresCI)
                oStreamWriter.WriteLine("Postcode CI=" & lsPostcodeCI)
                oStreamWriter.WriteLine("Plaats CI=" & lsPlaatsCI)
                oStreamWriter.WriteLine("Telefoon CI=" & lstTelCI)
                oStreamWriter.WriteLine("Fax CI=" & lstFaxCI)
                oStreamWriter.WriteLine("Email adres CI=" & lsEmailCI)
                oStreamWriter.WriteLine("Naam inventarisatiebedrijf=" & lsNaamII)
                oStreamWriter.WriteLine("Contactpersoon inventarisatiebedrijf=" & lsContactPII)
                oStreamWriter.WriteLine("Contactpersoon telefoon inventarisatiebedrijf=" & lsContactPtelII)
                oStreamWriter.WriteLine("Adres inventarisatiebedrijf=" & lsAdresII)
                oStreamWriter.WriteLine("Postcode inventarisatiebedrijf=" & lsPostcodeII)
                oStreamWriter.WriteLine("Plaats inventarisatiebedrijf=" & lsPlaatsII)
                oStreamWriter.WriteLine("Telefoon inventarisatiebedrijf=" & lstTelII)
                oStreamWriter.WriteLine("Fax inventarisatiebedrijf=" & lstFaxII)
                oStreamWriter.WriteLine("Email adres inventarisatiebedrijf=" & lsEmailII)
                oStreamWriter.WriteLine("Ascert code inventarisatiebedrijf=" & lsAscertCodeII)
                oStreamWriter.Close()

                MsgBox("Het bestand MELDDATA.DAT met de instellingen voor de standaardwaarden van het 'Standaadformulier melding asbestinventarisatiewerkzaamheden' is voor het eerste gebruik aangemaakt. U kunt de data wijzigen via het scherm 'Aanpassen standaardlijsten'", MsgBoxStyle.Information, gsSoftwareNaam)
            End If
            On Error GoTo 0
        Else
            lsFout = 0
            On Error GoTo MelddataFout
            ff2 = FreeFile()
            ' CheckCfgMap picks the copy to read, preferring the local folder; a failed open sets
            ' lsFout and skips everything below.
            FileOpen(ff2, CheckCfgMap("MELDDATA.DAT"), OpenMode.Input)
            On Error GoTo 0
            If lsFout = 0 Then
                On Error GoTo MelddataFout
                LsTestUit = LineInput(ff2)
                ' A file already in the 2.0 layout is left alone; the check ignores letter case
                ' and surrounding spaces.
                If UCase(Trim(LsTestUit)) = "VERSIE=2.0" Then
                    FileClose(ff2)
                    Exit Sub
                End If
                ' The older layout is read by position from the second line on, into the fields in
                ' this fixed order, so that order has to match the old file line for line. The fax
                ' and AI fields are not read and are written back empty.
                lsNaamCI = LineInput(ff2)
                lsContactPCI = LineInput(ff2)
                lsAdresCI = LineInput(ff2)
                lsPostcodeCI = LineInput(ff2)
                lsPlaatsCI = LineInput(ff2)
                lstTelCI = LineInput(ff2)
                lsEmailCI = LineInput(ff2)
                lsNaamII = LineInput(ff2)
                lsContactPII = LineInput(ff2)
                lsAdresII = LineInput(ff2)
                lsPostcodeII = LineInput(ff2)
                lsPlaatsII = LineInput(ff2)
                lstTelII = LineInput(ff2)
                lsContactPtelII = LineInput(ff2)
                lsEmailII = LineInput(ff2)
                lsAscertCodeII = LineInput(ff2)
                FileClose(ff2)
                ' The copy to replace is the local one when it exists, otherwise the central one.
                ' A failed delete is ignored because FileMode.Create overwrites an existing file
                ' anyway.
                If Not File.Exists(gsDirConfig & "MELDDATA.DAT") Then
                    lsNaamA = ProperPath(gsDirConfigCentraal) & "MELDDATA.DAT"
                Else
                    lsNaamA = ProperPath(gsDirConfig) & "MELDDATA.DAT"
                End If
                On Error Resume Next
                File.Delete(lsNaamA)
                On Error GoTo MelddataFout
                lsFout = 0
                On Error GoTo MelddataFout

                ' Rewrites the carried-over values under the 2.0 keys. The version marker comes
                ' first, so the next run stops at the check above.
                Dim oStream As New System.IO.FileStream(lsNaamA, System.IO.FileMode.Create)
                Dim oStreamWriter As New System.IO.StreamWriter(oStream, System.Text.Encoding.Default)

                If lsFout = 0 Then

                    oStreamWriter.WriteLine("Versie=2.0")

                    oStreamWriter.WriteLine("Adres AI=" & lsAdresAI)
                    oStreamWriter.WriteLine("Postcode/plaats AI=" & lsPostcodeAI)
                    oStreamWriter.WriteLine("Email adres AI=" & lsEmailAI)
                    oStreamWriter.WriteLine("Naam CI=" & lsNaamCI)
                    oStreamWriter.WriteLine("Contactpersoon CI=" & lsContactPCI)
                    oStreamWriter.WriteLine("Adres CI=" & lsAdresCI)
                    oStreamWriter.WriteLine("Postcode CI=" & lsPostcodeCI)
                    oStreamWriter.WriteLine("Plaats CI=" & lsPlaatsCI)
                    oStreamWriter.WriteLine("Telefoon CI=" & lstTelCI)
                    oStreamWriter.WriteLine("Fax CI=" & lstFaxCI)
                    oStreamWriter.WriteLine("Email adres CI=" & lsEmailCI)
                    oStreamWriter.WriteLine("Naam inventarisatiebedrijf=" & lsNaamII)
                    oStreamWriter.WriteLine("Contactpersoon inventarisatiebedrijf=" & lsContactPII)
                    oStreamWriter.WriteLine("Contactpersoon telefoon inventarisatiebedrijf=" & lsContactPtelII)
                    oStreamWriter.WriteLine("Adres inventarisatiebedrijf=" & lsAdresII)
                    oStreamWriter.WriteLine("Postcode inventarisatiebedrijf=" & lsPostcodeII)
                    oStreamWriter.WriteLine("Plaats inventarisatiebedrijf=" & lsPlaatsII)
                    oStreamWriter.WriteLine("Telefoon inventarisatiebedrijf=" & lstTelII)
                    oStreamWriter.WriteLine("Fax inventarisatiebedrijf=" & lstFaxII)
                    oStreamWriter.WriteLine("Email adres inventarisatiebedrijf=" & lsEmailII)
                    oStreamWriter.WriteLine("Ascert code inventarisatiebedrijf=" & lsAscertCodeII)
                    oStreamWriter.Close()
                End If
                On Error GoTo 0
            End If
        End If
        Exit Sub
' Error target for the file steps: lsFout records the failure and execution resumes after the
' failing statement, which is why each block tests lsFout before writing.
MelddataFout:
        lsFout = 1
        Resume Next
    End Sub

End Module

' Reads the menu visibility settings from INI files and validates user-typed dates against the
' machine's date layout. SetMenuCommon reads a MENUS entry and shows or hides a menu item and an
' optional toolbar button from it. VALDATES first formats a fixed sample date to find the
' separator and the order and width of day, month and year. It then splits the input into three
' fields and maps them to day, month and year. It range-checks them, writes the normalised fields
' back through WijsTempToe and confirms the rebuilt string with DateValue.
Imports RALVORIA.General

Partial Public Class Algemeen

    'Inifiles component

    Public Sub SetMenuCommon(lsSection As String, lsDefault As String, ByRef lsMenu As ToolStripMenuItem, Optional ByRef OK As Boolean = False, Optional ByRef ToolstripButton As ToolStripButton = Nothing)
        Dim lsParam As String
        ' The flag is checked again before the write-back, so the read and the write always go to
        ' the same INI file.
        If IsyriLinrVelsaviaRapportage() Then
            lsParam = _proIniFile.GetString("MENUS", lsSection, lsDefault)
        Else
            lsParam = _showHideIniFile.GetString("MENUS", lsSection, lsDefault)
        End If
        ' Any value other than "0" or "1", including an empty one, falls back to lsDefault. The
        ' write-back at the end then stores the normalised value, so a missing key gets created.
        If lsParam <> "0" And lsParam <> "1" Then lsParam = lsDefault
        ' Only "0" hides. Any other value shows, including a non-"0"/"1" lsDefault.
        If lsParam = "0" Then
            Try
                lsMenu.Visible = False

            Catch ex As Exception

            End Try

            If Not IsNothing(ToolstripButton) Then
                Try
                    ToolstripButton.Visible = False

                Catch ex As Exception

                End Try
            End If
        Else
            ' OK is only ever set to True here, so on the hide path the caller's own value is
            ' kept.
            OK = True
            Try
                lsMenu.Visible = True
            Catch ex As Exception

            End Try

            If Not IsNothing(ToolstripButton) Then
                Try
                    ToolstripButton.Visible = True

                Catch ex As Exception

                End Try
            End If
        End If
        If IsyriLinrVelsaviaRapportage() Then
            _proIniFile.WriteString("MENUS", lsSection, lsParam)
        Else
            _showHideIniFile.WriteString("MENUS", lsSection, lsParam)
        End If
    End Sub

    ''' <summary>
    ''' On success ControleDatumUit gets the day, month and year fields rebuilt in the machine's
    ''' order, and Correct stays True. On failure Correct is False and ControleDatumUit is left as
    ''' passed in. If IsActivated is False, the routine exits before touching any output.
    ''' </summary>
    Public Sub VALDATES(ControleDatum As String, ByRef ControleDatumUit As String, ByRef Correct As Boolean, ByRef lsDateFormat As String)
        Dim Seperator As String = ""   ' seperator
        Dim itempos1 As String = ""    ' gekregen datum item1
        Dim itempos2 As String = ""    ' gekregen datum item2
        Dim itempos3 As String = ""    ' gekregen datum item3
        Dim TempPos1 As Integer     ' hoe het gaat worden
        Dim TempPos2 As Integer
        Dim TempPos3 As Integer
        Dim ie As Integer
        Dim Fout As Integer
        Dim ItemP1 As Integer
        Dim ItemP2 As Integer
        Dim PosDag As Integer
        Dim PosMaand As Integer
        Dim PosJaar As Integer
        Dim DagFormaat As String
        Dim MaandFormaat As String
        Dim JaarFormaat As String
        Dim tempdate As String
        Dim NieuweDatum As String
        Dim tempitem1 As String
        Dim tempitem2 As String
        Dim tempitem3 As String

        Dim outval As String
        Dim ResultDatum As String
        Dim sDat As String

        Dim z As Integer
        Dim Tfout As String
        Dim MentyEnkeleNull As Boolean


        ' skip this control when admins want to
        If Not IsActivated Then Exit Sub


        ' Skipt Onderzoek datum vervallen ...asp
        If ControleDatum = "Datum & Tijdstip onderzoek NIET AUTOMATISCH INVULLEN" Or _
           ControleDatum = "Datum & Tijdstip onderzoek vervallen ..." Or _
           ControleDatum = "Datum & Tijdstip onderzoek vervallen ..asp" Or _
           ControleDatum = "Datum & Tijdstip onderzoek vervallen ...ap" Or _
           ControleDatum = "Datum & Tijdstip onderzoek vervallen ..a" Or _
           ControleDatum = "Datum & Tijdstip onderzoek vervallen ." Or _
           ControleDatum = "Datum & Tijdstip onderzoek AUTOMATISCH INVULLEN?" Or _
           ControleDatum = "Datum & Tijdstip onderzoek AUTOMATISCH INVULLEN" Then
            ' These fixed placeholder texts count as valid and produce an empty date.
            ControleDatumUit = ""
            Correct = True
            Exit Sub
        End If

        ' Text from the first "(" onward is dropped, and likewise from a "," below. For example,
        ' "12-3-2007 (ma)" becomes "12-3-2007".
        If InStr(ControleDatum, "(") > 0 Then
            ControleDatum = Trim(Left(ControleDatum, InStr(ControleDatum, "(") - 1)) ' maak datum beter
        End If

        If InStr(ControleDatum, ",") > 0 Then
            ControleDatum = Trim(Left(ControleDatum, InStr(ControleDatum, ",") - 1))
        End If
        ' Correct starts as True and is set to False only at ErrorExit.
        Correct = True

        'waar staat dag maand jaar
        tempdate = CDate(DateValue("12/31/1997")).ToString

        ' The separator is the first non-digit character in the formatted sample date. For
        ' example, "31-12-1997 0:00:00" gives "-".
        For ie = 1 To Len(tempdate)
            If Mid(tempdate, ie, 1) < "0" Or Mid(tempdate, ie, 1) > "9" Then
                Seperator = Mid(tempdate, ie, 1)
                Exit For
            End If
        Next ie

        ' The sample date uses distinct values (31, 12, 1997), so the position of each in the
        ' formatted text shows the field order. Finding the full "1997", "31" or "12" also selects
        ' the wide format (yyyy, dd, mm).
        JaarFormaat = "yy"
        PosJaar = InStr(tempdate, "1997")

        If PosJaar > 0 Then
            JaarFormaat = "yyyy"
        Else
            PosJaar = InStr(tempdate, "97")
        End If

        DagFormaat = "d"
        PosDag = InStr(tempdate, "31")

        If PosDag > 0 Then
            DagFormaat = "dd"
        Else
            PosDag = InStr(tempdate, "3")
        End If

        MaandFormaat = "m"
        PosMaand = InStr(tempdate, "12")

        If PosMaand > 0 Then
            MaandFormaat = "mm"
        Else
            PosMaand = InStr(tempdate, "1")
        End If

        ' TempPos1, TempPos2 and TempPos3 are used below as the 1-based field index (1 to 3) of
        ' day, month and year in the input.
        WijsPosDag(TempPos1, PosDag, PosJaar, PosMaand)
        WijsPosDag(TempPos2, PosMaand, PosDag, PosJaar)
        WijsPosDag(TempPos3, PosJaar, PosDag, PosMaand)

        sDat = ControleDatum

        VervangDatumTekst(sDat, Seperator)

        ' ItemP1 and ItemP2 are used afterwards as the character positions of the first and second
        ' separator in sDat.
        ValSeperator(sDat, MentyEnkeleNull, Seperator, ItemP1, ItemP2)

        ' If the first check fails, every non-digit is replaced by the machine separator and the
        ' check is repeated. For example, "5.3.2007" with separator "-" becomes "5-3-2007".
        If MentyEnkeleNull = False Then
            NieuweDatum = ""
            For ie = 1 To Len(sDat)
                If Mid(sDat, ie, 1) < "0" Or Mid(sDat, ie, 1) > "9" Then
                    NieuweDatum = NieuweDatum & Seperator
                Else
                    NieuweDatum = NieuweDatum & Mid(sDat, ie, 1)
                End If
            Next ie

            sDat = NieuweDatum

            ValSeperator(sDat, MentyEnkeleNull, Seperator, ItemP1, ItemP2)
            If Not MentyEnkeleNull Then
                outval = "De datum is INCORRECT en is niet geaccepteerd !" & Date.Now.Date.ToString & "."
                GoTo ErrorExit
            End If

        End If

        ' Split into three fields around the separators. For example, "5-3-2007" with ItemP1=2 and
        ' ItemP2=4 gives "5", "3" and "2007".
        tempitem1 = Mid$(sDat, 1, ItemP1 - 1)
        tempitem2 = Mid$(sDat, ItemP1 + 1, ItemP2 - ItemP1 - 1)
        tempitem3 = Mid$(sDat, ItemP2 + 1)

        Select Case TempPos1
            Case 1
                itempos1 = tempitem1
            Case 2
                itempos1 = tempitem2
            Case 3
                itempos1 = tempitem3
        End Select

        ' An empty field gets a default: day 31, month 12, year 99.
        If itempos1 = "" Then itempos1 = "31"

        If DagFormaat = "dd" And Len(itempos1) < 2 Then
            itempos1 = "0" & itempos1
        Else
            If DagFormaat = "dd" And Len(itempos1) = 2 Then
                If Mid(itempos1, 1, 1) = "0" Then itempos1 = Mid(itempos1, 2, 1)
            End If
            'geen cijfer in pos 1
        End If

        Select Case TempPos2
            Case 1
                itempos2 = tempitem1
            Case 2
                itempos2 = tempitem2
            Case 3
                itempos2 = tempitem3
        End Select

        If itempos2 = "" Then itempos2 = "12"

        If MaandFormaat = "mm" And Len(itempos2) < 2 Then
            itempos2 = "0" & itempos2
        Else
            If MaandFormaat = "mm" And Len(itempos2) = 2 Then
                If Mid(itempos2, 1, 1) = "0" Then itempos2 = Mid(itempos2, 2, 1)
            End If
            'geen cijfer in pos 1
        End If

        Select Case TempPos3
            Case 1
                itempos3 = tempitem1
            Case 2
                itempos3 = tempitem2
            Case 3
                itempos3 = tempitem3
        End Select


        ' A one-digit year is padded, so "7" becomes "07".
        If itempos3 = "" Then itempos3 = "99"

        If Len(itempos3) = 1 Then
            itempos3 = "0" & itempos3
        End If

        ' Short years are widened at the 50 boundary: "85" becomes "1985" and "07" becomes "2007".
        ' With a two-digit machine format, a four-digit year keeps its last two digits.
        If JaarFormaat = "yyyy" And Len(itempos3) < 4 Then

            On Error Resume Next

            If CInt(itempos3) > 50 Then
                itempos3 = "19" & itempos3
            Else
                itempos3 = "20" & itempos3
            End If

            On Error GoTo 0


        Else
            If JaarFormaat = "yy" And Len(itempos3) = 4 Then
                itempos3 = Mid$(itempos3, 3, 2)
            End If
        End If

        'ok nu check of er een louter date uit te formuleren zou kunnen zijn
        Fout = 0

        ' Excep2 sets Fout and resumes at the next statement, so any field that CInt cannot
        ' convert leaves Fout = 1 for the check that follows.
        On Error GoTo Excep2


        ie = CInt(itempos1)
        ie = CInt(itempos2)
        ie = CInt(itempos3)

        On Error GoTo 0
        If Fout = 1 Then
            outval = "De datum is INCORRECT en is niet geaccepteerd !" & Date.Now.Date.ToString & "."
            GoTo ErrorExit
        Else
            ' z becomes the day limit for the month. A month outside 1 to 12 gets 31 here and is
            ' rejected by the month check further down.
            Select Case CDbl(itempos2) ' maand asber
                Case 1, 3, 5, 7, 8, 10, 12
                    z = 31
                Case 4, 6, 9, 11
                    z = 30
                Case 2
                    'schuatjaar ?
                    Tfout = itempos3
                    If Len(Tfout) = 2 Then
                        If CDbl(Tfout) < 50 Then
                            Tfout = "20" & Tfout
                        Else
                            Tfout = "19" & Tfout
                        End If
                    End If

                    ' A two-digit February year is widened here with a slightly different rule
                    ' from the one above: below 50 becomes 20xx, otherwise 19xx. The year then
                    ' goes through the listed leap years or the Gregorian rule. For example, 2023
                    ' gives z = 28, so "29-2-2023" is rejected.
                    Select Case CDbl(Tfout)
                        Case 1996, 2000, 2004, 2008, 2012, 2016, 2020, 2024
                            z = 29
                        Case Else
                            If CDbl(Tfout) Mod 4 = 0 And (CDbl(Tfout) Mod 100 <> 0 Or CDbl(Tfout) Mod 400 = 0) Then
                                z = 29
                            Else
                                z = 28
                            End If
                    End Select
                Case Else
                    z = 31
            End Select

            ' The day must lie between 1 and z.
            If CDbl(itempos1) < 1 Or CDbl(itempos1) > z Then
                outval = "Opgegeven datum:" & z.ToString & ":Bijhorende dag is onjuist " & Date.Now.Date.ToString & "."
                GoTo ErrorExit
            End If

            If CDbl(itempos2) < 1 Or CDbl(itempos2) > 12 Then
                outval = "Opgegeven maand; 1 - 12 niet aanwezig " & Date.Now.Date.ToString & "."
                GoTo ErrorExit
            End If

            'nu sDat samen stellen in het amerikaanse formaat

            ' Mm / dd / yyyy
            WijsTempToe(TempPos1, itempos1, tempitem1, tempitem2, tempitem3)
            ' The normalised day, month and year go back into the field slots they came from, so
            ' the rebuilt string keeps the input's field order.
            WijsTempToe(TempPos2, itempos2, tempitem1, tempitem2, tempitem3)
            WijsTempToe(TempPos3, itempos3, tempitem1, tempitem2, tempitem3)

            ' The format string is built only when the caller passes an empty one. Slot 1, slot 2
            ' and slot 3 each get d/dd, m/mm or y/yyyy, joined by the separator. For example,
            ' TempPos 1, 2, 3 with wide formats and "-" gives "dd-mm-yyyyhh:nn".
            If lsDateFormat = "" Then ' to determine  asbeest onderzoek items sequence
                If TempPos1 = 1 Then
                    lsDateFormat = lsDateFormat & "d"
                    If DagFormaat = "dd" Then
                        lsDateFormat = lsDateFormat & "d"
                    End If
                Else
                    If TempPos2 = 1 Then
                        lsDateFormat = lsDateFormat & "m"
                        If MaandFormaat = "mm" Then
                            lsDateFormat = lsDateFormat & "m"
                        End If
                    Else
                        If TempPos3 = 1 Then
                            lsDateFormat = lsDateFormat & "y"
                            If JaarFormaat = "yyyy" Then
                                lsDateFormat = lsDateFormat & "y"
                            End If
                        End If
                    End If
                End If
                lsDateFormat = lsDateFormat & Seperator

                If TempPos1 = 2 Then
                    lsDateFormat = lsDateFormat & "d"
                    If DagFormaat = "dd" Then
                        lsDateFormat = lsDateFormat & "d"
                    End If
                Else
                    If TempPos2 = 2 Then
                        lsDateFormat = lsDateFormat & "m"
                        If MaandFormaat = "mm" Then
                            lsDateFormat = lsDateFormat & "m"
                        End If
                    Else
                        If TempPos3 = 2 Then
                            lsDateFormat = lsDateFormat & "y"
                            If JaarFormaat = "yyyy" Then
                                lsDateFormat = lsDateFormat & "y"
                            End If
                        End If
                    End If
                End If
                lsDateFormat = lsDateFormat & Seperator

                If TempPos1 = 3 Then
                    lsDateFormat = lsDateFormat & "d"
                    If DagFormaat = "dd" Then
                        lsDateFormat = lsDateFormat & "d"
                    End If
                Else
                    If TempPos2 = 3 Then
                        lsDateFormat = lsDateFormat & "m"
                        If MaandFormaat = "mm" Then
                            lsDateFormat = lsDateFormat & "m"
                        End If
                    Else
                        If TempPos3 = 3 Then
                            lsDateFormat = lsDateFormat & "y"
                            If JaarFormaat = "yyyy" Then
                                lsDateFormat = lsDateFormat & "y"
                            End If
                        End If
                    End If
                End If


                ' "hh:nn" is appended straight after the year with no separator in between.
                lsDateFormat = lsDateFormat & "hh:nn"
            End If ' DateFormat = ""
            ' 12 / 12 / 2007 13:30 tidstempel  sDates is gewoon datum zonder tidstempel ervoor
            sDat = tempitem1 & Seperator & tempitem2 & Seperator & tempitem3

            Fout = 0
            ' DateValue acts as a final check on the rebuilt string. A parse failure goes through
            ' Excep2 and sets Fout.
            On Error GoTo Excep2

            ResultDatum = DateValue(sDat).ToString

            On Error GoTo 0
            If Fout = 1 Then
                outval = "De datum is INCORRECT en is niet geaccepteerd !" & Date.Now.Date.ToString & "."
                GoTo ErrorExit
            Else
                ' The output is the rebuilt field string, not the text DateValue returned.
                ControleDatumUit = sDat
                Exit Sub
            End If
        End If

' All validation failures end here. Correct becomes False, while ControleDatumUit is not changed.
ErrorExit:
        Dim ShowError As Boolean = False
        If ShowError Then MessageBox.Show(outval, AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)


        Correct = False
        Exit Sub

Excep2:


        Fout = 1

        ' Resume Next continues after the failing CInt or DateValue line, so the Fout check right
        ' after it decides the outcome.
        Resume Next
    End Sub

    ''' <summary>
    ''' Puts lsItem into the slot chosen by Pos (1 to 3). Any other Pos leaves all three slots
    ''' unchanged.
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
End Class

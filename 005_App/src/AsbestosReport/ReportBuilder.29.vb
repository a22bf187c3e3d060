' Writes one certificate section of a report and spreads a fixed total of 16.3 across up to five
' items. It reads its settings from Params and turns the numeric options into safe values with
' fallbacks. It builds an ordered filter list, Nota, and reads five tokens from Params(6). Output
' goes through General.LKE and ReportHelpers.ProcessInputText in a fixed order: a header, the item
' shares, per-category notes from ReportHelpers.tDatt, fixed closing lines, and optional
' per-category file attachments. Flag is passed by reference into every ProcessInputText call, and
' Counter into every ProcessRecord call.
Imports AsbestosReportTools
Imports App.Dialogs
Imports App.ReportFiles
Imports LookupTables
Imports ZalroRel

Namespace AsbestosReport
Partial Module ReportBuilder

    ''' <summary>
    ''' Params is read at indexes 2 through 16. Element 8 is rewritten in place, so the caller's
    ''' array holds the normalized filter afterwards. The method returns nothing itself; its results
    ''' are the emitted output lines and any changes the helpers make to Flag and Counter.
    ''' </summary>
    Public Sub WriteGeometricCostCertificate(ByRef Params() As String, ByRef Counter As Integer, ByRef Flag As Boolean)
        ''''''''''''''''''''''''''''''''''
        '' ATTESTO COSTO GEOMETRICO    ''
        ''''''''''''''''''''''''''''''''''
        Dim Colonna As Short
        ' Only the ComeVeniva handler sets x to 1. After the guarded pair of writes, x = 1
        ' therefore means one of those writes raised an error.
        Dim x As Short
        Dim attivo As Boolean
        Dim ValS As Boolean
        Dim Filtra As Boolean
        Dim Cont As Short
        ' Sa is -1 when Params(10) is empty, so the later Sa > 0 test skips its line. Otherwise Sa
        ' is always at least 4.
        Dim Sa As Short
        ' These hold the five item shares of DesAr, in the order Uno, Due, Quattro, Cinque, Sei.
        Dim unotre, duetre, ttre, duequattro, tquattro As Double
        Dim val As Short
        ' TotConc is the sum of the weights of the enabled tokens and is the divisor for every
        ' share.
        Dim TotConc As Double
        ' The weights are TSP 2, Non 2, PesoQuattro 2, duecinque 3 and duesei 5, so all five
        ' enabled give 14.
        Dim TSP As Short
        Dim Non As Double
        Dim PesoQuattro As Double
        Dim duecinque As Double
        Dim duesei As Short
        Dim TotPunti As Double
        Dim Diff As Double
        Dim DesAr As Double
        Dim R As Short
        Dim NomeApp As String
        Dim MW, UT2 As String
        Dim Rif5, ST2 As String
        Dim MZ As String = ""
        Dim UV, UB, UP, LogoOrizz As String
        Dim tanot() As String
        Dim tasu() As String
        Dim Nota As String
        Dim t2000 As String
        Dim DA5 As String
        Dim UC2 As String
        Dim Uno, Due, Cinque, Sei, Quattro As String
        Dim pa As String
        Dim filtro As String
        Dim tr As String
        Dim ImSoTR As String

        ' t2000 is a scratch value shared by several stages. It is still empty while the item
        ' shares are listed and is filled later from category fields.
        t2000 = ""
        DA5 = Params(2)
        UC2 = Params(3)
        UV = Params(4)
        UB = Params(5)
        UP = Params(7)
        LogoOrizz = Params(11)

        ' If ParseLeadingNumber yields 8, Cont is 8. A value of 20 or 2, or an empty UV, gives the
        ' default of 10.
        If UV = "" Then
            Cont = 10
        Else
            If (ReportHelpers.ParseLeadingNumber(UV) < 4) Or (ReportHelpers.ParseLeadingNumber(UV) > 15) Then
                Cont = 10
            Else
                Cont = CShort(ReportHelpers.ParseLeadingNumber(UV))
            End If
        End If
        ' UT2 and MW always get the same value. Blank input and input outside 0..12 each use their
        ' own string-table fallbacks. In range, Str adds a leading space for non-negative numbers
        ' and Trim removes it.
        If Trim(UC2) = "" Then
            UT2 = StringTable.StringTable.GetString(556990)
            MW = StringTable.StringTable.GetString(556996)
        Else
            If (ReportHelpers.ParseLeadingNumber(UC2) < 0) Or (ReportHelpers.ParseLeadingNumber(UC2) > 12) Then
                UT2 = StringTable.StringTable.GetString(557002)
                MW = StringTable.StringTable.GetString(557008)
            Else
                UT2 = Trim(Str(ReportHelpers.ParseLeadingNumber(UC2)))
                MW = Trim(Str(ReportHelpers.ParseLeadingNumber(UC2)))
            End If
        End If
        ' Empty input gives -1, out-of-range input gives 12, and a value in 4..15 is kept as it
        ' is.
        If Params(10) = "" Then
            Sa = -1
        Else
            If (ReportHelpers.ParseLeadingNumber(Params(10)) < 4) Or (ReportHelpers.ParseLeadingNumber(Params(10)) > 15) Then
                Sa = 12
            Else
                Sa = CShort(ReportHelpers.ParseLeadingNumber(Params(10)))
            End If
        End If
        ' This follows the same rule as UT2 and MW, but it is applied to Params(12) and feeds ST2
        ' and Rif5, which are used in the attachment lines.
        If Trim(Params(12)) = "" Then
            ST2 = StringTable.StringTable.GetString(557014)
            Rif5 = StringTable.StringTable.GetString(557020)
        Else
            If (ReportHelpers.ParseLeadingNumber(Params(12)) < 0) Or (ReportHelpers.ParseLeadingNumber(Params(12)) > 12) Then
                ST2 = StringTable.StringTable.GetString(557026)
                Rif5 = StringTable.StringTable.GetString(557032)
            Else
                ST2 = Trim(Str(ReportHelpers.ParseLeadingNumber(Params(12))))
                Rif5 = Trim(Str(ReportHelpers.ParseLeadingNumber(Params(12))))
            End If
        End If
        ' DesAr is the total that the enabled items share between them.
        DesAr = 16.3
        Filtra = True

        ' A caller-supplied filter turns off the rebuild further down. It is normalized with one
        ' replacement, then a repeated replacement until InStr no longer finds the tested text.
        ' After that, one leading character is stripped if it matches, and a trailing terminator
        ' is added if it is missing.
        If Params(8) <> "" Then
            Filtra = False
            Params(8) = Replace(Params(8), StringTable.StringTable.GetString(557038), StringTable.StringTable.GetString(557044))
            Do While True
                Params(8) = Replace(Params(8), StringTable.StringTable.GetString(557050), StringTable.StringTable.GetString(557058))
                If InStr(Params(8), StringTable.StringTable.GetString(557064)) = 0 Then Exit Do
            Loop
            If Left(Params(8), 1) = StringTable.StringTable.GetString(557072) Then Params(8) = Mid(Params(8), 2)
            If Right(Params(8), 1) <> StringTable.StringTable.GetString(557078) Then Params(8) = Params(8) & StringTable.StringTable.GetString(557084)
        End If
        ' Nota is passed to each ReadToken call. The five tokens come from positions 1 to 5 of
        ' Params(6).
        Nota = Params(8)
        Uno = ReportGeneration.ReportBuilder.ReadToken(Params(6), 1, StringTable.StringTable.GetString(557090), Nota)
        Due = ReportGeneration.ReportBuilder.ReadToken(Params(6), 2, StringTable.StringTable.GetString(557096), Nota)
        Quattro = ReportGeneration.ReportBuilder.ReadToken(Params(6), 3, StringTable.StringTable.GetString(557102), Nota)
        Cinque = ReportGeneration.ReportBuilder.ReadToken(Params(6), 4, StringTable.StringTable.GetString(557108), Nota)
        Sei = ReportGeneration.ReportBuilder.ReadToken(Params(6), 5, StringTable.StringTable.GetString(557114), Nota)
        ' With no caller filter, Nota is rebuilt from scratch. Each of the five markers found in
        ' it appends its own piece to pa in a fixed order, so the final list order does not depend
        ' on the input order. If no marker matches, a default list is used.
        If Filtra Then
            pa = ""
            Nota = StringTable.StringTable.GetString(557120) & Nota
            If InStr(Nota, StringTable.StringTable.GetString(557126)) > 0 Then pa = pa & StringTable.StringTable.GetString(557136)
            If InStr(Nota, StringTable.StringTable.GetString(557144)) > 0 Then pa = pa & StringTable.StringTable.GetString(557154)
            If InStr(Nota, StringTable.StringTable.GetString(557162)) > 0 Then pa = pa & StringTable.StringTable.GetString(557172)
            If InStr(Nota, StringTable.StringTable.GetString(557180)) > 0 Then pa = pa & StringTable.StringTable.GetString(557190)
            If InStr(Nota, StringTable.StringTable.GetString(557198)) > 0 Then pa = pa & StringTable.StringTable.GetString(557208)
            Nota = pa
            If Nota = "" Then
                Nota = StringTable.StringTable.GetString(557216)
            End If
        End If
        TSP = 2
        Non = 2
        PesoQuattro = 2
        duecinque = 3
        duesei = 5
        TotConc = 0
        ' Uno, Due, Quattro and Cinque add their weight when they differ from their string entry,
        ' while Sei adds its weight when it equals its entry. With all five counted, TotConc is
        ' 2+2+2+3+5 = 14.
        If Uno <> StringTable.StringTable.GetString(557236) Then TotConc = TotConc + TSP
        If Due <> StringTable.StringTable.GetString(557242) Then TotConc = TotConc + Non
        If Quattro <> StringTable.StringTable.GetString(557248) Then TotConc = TotConc + PesoQuattro
        If Cinque <> StringTable.StringTable.GetString(557254) Then TotConc = TotConc + duecinque
        If Sei = StringTable.StringTable.GetString(557260) Then TotConc = TotConc + duesei

        unotre = 0
        duetre = 0
        ttre = 0
        duequattro = 0
        tquattro = 0
        ' Each share is DesAr / TotConc * weight, passed through Format and then converted back to
        ' Double. With TotConc 14, Uno gets 16.3/14*2 ≈ 2.3286 before rounding, and Sei gets
        ' 16.3/14*5 ≈ 5.8214.
        If Uno <> StringTable.StringTable.GetString(557266) Then
            unotre = Format(DesAr / TotConc * TSP, StringTable.StringTable.GetString(557272))
        End If
        If Due <> StringTable.StringTable.GetString(557282) Then
            duetre = Format(DesAr / TotConc * Non, StringTable.StringTable.GetString(557288))
        End If
        If Quattro <> StringTable.StringTable.GetString(557298) Then
            ttre = Format(DesAr / TotConc * PesoQuattro, StringTable.StringTable.GetString(557304))
        End If
        If Cinque <> StringTable.StringTable.GetString(557314) Then
            duequattro = Format(DesAr / TotConc * duecinque, StringTable.StringTable.GetString(557320))
        End If
        If Sei = StringTable.StringTable.GetString(557330) Then
            tquattro = Format(DesAr / TotConc * duesei, StringTable.StringTable.GetString(557336))
        End If
        ' Rounding can leave the shares short of or over DesAr. The formatted remainder is added
        ' to the first positive share, taken in the order unotre, duetre, ttre, duequattro,
        ' tquattro. For example, if the shares total 16.29, then 0.01 goes to unotre when unotre
        ' is positive, so the printed shares add back to 16.3.
        TotPunti = unotre + duetre + tquattro + ttre + duequattro
        Diff = Format(DesAr - TotPunti, StringTable.StringTable.GetString(557346))
        If Diff <> 0 Then
            If Diff <> 0 And unotre > 0 Then
                unotre = unotre + Diff
                Diff = 0
            End If
            If Diff <> 0 And duetre > 0 Then
                duetre = duetre + Diff
                Diff = 0
            End If
            If Diff <> 0 And ttre > 0 Then
                ttre = ttre + Diff
                Diff = 0
            End If
            If Diff <> 0 And duequattro > 0 Then
                duequattro = duequattro + Diff
                Diff = 0
            End If
            If Diff <> 0 And tquattro > 0 Then
                tquattro = tquattro + Diff
                Diff = 0
            End If
        End If

        ' ValS is set True on every pass, so Colonna ends equal to maxCategInf when that is
        ' positive.
        For R = 1 To ReportHelpers.maxCategInf
            ValS = True
            If ValS Then
                Colonna = Colonna + 1
            End If
        Next R
        ' tanot is filled at indexes 2 to 10 and tasu at index 1 before both go to
        ' ProcessReportFiles.
        ReDim tanot(15)
        ReDim tasu(1)
        ' With no categories and UP not equal to the marker, only UP (if it is not blank) and a
        ' fixed string are written, and the whole table is skipped.
        If Colonna < 1 And UP <> StringTable.StringTable.GetString(557356) Then
            If Trim(UP) <> "" Then
                ReportHelpers.ProcessInputText(UP, Flag)
                ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(557362), Flag)
            End If
        Else
            ' With no categories but UP equal to the marker, the table is still built with one
            ' column. UP is replaced here, which affects the comparison made after the notes.
            If Colonna < 1 And UP = StringTable.StringTable.GetString(557368) Then
                Colonna = 1
                UP = StringTable.StringTable.GetString(557374)
            End If
            ' The entries in DA5, which comes from Params(2), are written before the table header.
            If Trim(DA5) <> "" Then ReportGeneration.ReportBuilder.SplitAndProcessEntries(DA5, "", Flag)
            ' val counts the enabled tokens for the header. Cinque is counted here when it equals
            ' its entry, and the other four when they differ from theirs.
            val = 0
            If Uno <> StringTable.StringTable.GetString(557388) Then
                val = val + 1
            End If
            If Due <> StringTable.StringTable.GetString(557394) Then
                val = val + 1
            End If
            If Quattro <> StringTable.StringTable.GetString(557400) Then
                val = val + 1
            End If
            If Cinque = StringTable.StringTable.GetString(557406) Then
                val = val + 1
            End If
            If Sei <> StringTable.StringTable.GetString(557412) Then
                val = val + 1
            End If
            ' This extra column is added on top of the category count, so the header's column
            ' figure is maxCategInf + 1 in the normal case.
            Colonna = Colonna + 1
            ' Str puts a leading space before non-negative val and Colonna values inside the
            ' header text.
            General.LKE(StringTable.StringTable.GetString(557418) & Str(val) & StringTable.StringTable.GetString(557482) & Str(Colonna) & StringTable.StringTable.GetString(557508))
            General.LKE(StringTable.StringTable.GetString(557514))
            If MZ <> "" Then
                ' Cont, either the default 10 or a value in 4..15, is embedded in this line.
                General.LKE(StringTable.StringTable.GetString(557554) & Str(Cont) & StringTable.StringTable.GetString(557600) & MZ & StringTable.StringTable.GetString(557624))
            Else
                General.LKE(StringTable.StringTable.GetString(557632) & Str(Cont) & StringTable.StringTable.GetString(557678))
            End If
            ' UT2 and MW are both inserted into this header line.
            General.LKE(StringTable.StringTable.GetString(557686) & UT2 & StringTable.StringTable.GetString(557742) & MW & StringTable.StringTable.GetString(557774))
            General.LKE(StringTable.StringTable.GetString(557870))
            General.LKE(StringTable.StringTable.GetString(557944))
            General.LKE(StringTable.StringTable.GetString(558014))
            General.LKE(StringTable.StringTable.GetString(558042))
            General.LKE(StringTable.StringTable.GetString(558078))
            General.LKE(StringTable.StringTable.GetString(558098))
            General.LKE(StringTable.StringTable.GetString(558128))
            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(558164), Flag)
            '' Elenca Le Voci
            attivo = True
            TotPunti = 0
            ' TotPunti is reused as a 1-based field index into Nota; CStr(1.0) gives "1". The loop
            ' stops at the first empty field, so items come out in Nota's order.
            Do While True
                TotPunti = TotPunti + 1
                filtro = General.GetField(Nota, CStr(TotPunti))
                If filtro = "" Then Exit Do
                ' Each case writes its token's share and a display name (MessageBuilder 1023 to
                ' 1027), and only when its token passes the same enabled test used in val.
                Select Case filtro
                    Case StringTable.StringTable.GetString(558182)
                        If Uno <> StringTable.StringTable.GetString(558188) Then
                            If attivo = False Then
                                ReportFormatter.ShowNotice()
                            End If
                            attivo = False
                            General.LKE(StringTable.StringTable.GetString(558194) & CStr(unotre) & StringTable.StringTable.GetString(558262) & t2000 & StringTable.StringTable.GetString(558316))
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1023), Flag)
                        End If
                    Case StringTable.StringTable.GetString(558324)
                        If Due <> StringTable.StringTable.GetString(558330) Then
                            If attivo = False Then
                                ReportFormatter.ShowNotice()
                            End If
                            attivo = False
                            General.LKE(StringTable.StringTable.GetString(558336) & CStr(duetre) & StringTable.StringTable.GetString(558404) & t2000 & StringTable.StringTable.GetString(558458))
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1024), Flag)
                        End If
                    Case StringTable.StringTable.GetString(558466)
                        If Quattro <> StringTable.StringTable.GetString(558472) Then
                            If attivo = False Then
                                ReportFormatter.ShowNotice()
                            End If
                            attivo = False
                            General.LKE(StringTable.StringTable.GetString(558478) & CStr(ttre) & StringTable.StringTable.GetString(558546) & t2000 & StringTable.StringTable.GetString(558600))
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1025), Flag)
                        End If
                    Case StringTable.StringTable.GetString(558608)
                        If Cinque = StringTable.StringTable.GetString(558614) Then
                            If attivo = False Then
                                ReportFormatter.ShowNotice()
                            End If
                            attivo = False
                            General.LKE(StringTable.StringTable.GetString(558620) & CStr(duequattro) & StringTable.StringTable.GetString(558688) & t2000 & StringTable.StringTable.GetString(558742))
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1026), Flag)
                        End If
                    Case StringTable.StringTable.GetString(558750)
                        If Sei <> StringTable.StringTable.GetString(558756) Then
                            If attivo = False Then
                                ReportFormatter.ShowNotice()
                            End If
                            attivo = False
                            General.LKE(StringTable.StringTable.GetString(558762) & CStr(tquattro) & StringTable.StringTable.GetString(558830) & t2000 & StringTable.StringTable.GetString(558884))
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1027), Flag)
                        End If
                End Select
            Loop
            '' Aggiunge Note
            For R = 1 To ReportHelpers.maxCategInf
                ' For each category R, Nota is walked again in the same order, and field 2 to 6 of
                ' tDatt(R) is written for each enabled token. ShowNotice comes before every note,
                ' including the first.
                ValS = True
                If ValS Then
                    TotPunti = 0
                    Do While True
                        TotPunti = TotPunti + 1
                        filtro = General.GetField(Nota, CStr(TotPunti))
                        If filtro = "" Then Exit Do
                        Select Case filtro
                            Case StringTable.StringTable.GetString(558892)
                                If Uno <> StringTable.StringTable.GetString(558898) Then
                                    ReportFormatter.ShowNotice()
                                    ' Field 2 is written as read. Fields 3 to 6 are trimmed or
                                    ' rewritten first.
                                    ReportHelpers.ProcessInputText(General.GetField(ReportHelpers.tDatt(R), "2"), Flag)
                                End If
                            Case StringTable.StringTable.GetString(558904)
                                If Due <> StringTable.StringTable.GetString(558910) Then
                                    ReportFormatter.ShowNotice()
                                    ' t2000 keeps the last category field read, and that value
                                    ' feeds into later output.
                                    t2000 = General.GetField(ReportHelpers.tDatt(R), "3")
                                    tr = Trim(t2000)
                                    ReportHelpers.ProcessInputText(tr, Flag)
                                End If
                            Case StringTable.StringTable.GetString(558916)
                                If Quattro <> StringTable.StringTable.GetString(558922) Then
                                    ReportFormatter.ShowNotice()
                                    t2000 = General.GetField(ReportHelpers.tDatt(R), "4")
                                    tr = Trim(t2000)
                                    ReportHelpers.ProcessInputText(tr, Flag)
                                End If
                            Case StringTable.StringTable.GetString(558928)
                                If Cinque = StringTable.StringTable.GetString(558934) Then
                                    ReportFormatter.ShowNotice()
                                    t2000 = General.GetField(ReportHelpers.tDatt(R), "5")
                                    tr = Trim(t2000)
                                    ' The test is case-insensitive and only matches at position 1.
                                    ' When tr starts with msDesc plus the suffix, Mid skips
                                    ' Len(prefix) characters, so only the rest is written.
                                    If InStr(LCase(tr), LCase(ReportHelpers.msDesc & StringTable.StringTable.GetString(558940))) = 1 Then
                                        tr = Mid(tr, Len(ReportHelpers.msDesc & StringTable.StringTable.GetString(558946)) + 1)
                                    End If
                                    ReportHelpers.ProcessInputText(tr, Flag)
                                End If
                            Case StringTable.StringTable.GetString(558952)
                                If Sei <> StringTable.StringTable.GetString(558958) Then
                                    ReportFormatter.ShowNotice()
                                    t2000 = General.GetField(ReportHelpers.tDatt(R), "6")
                                    ' Field 6 gets one string replacement and, unlike fields 3 to
                                    ' 5, is not trimmed.
                                    t2000 = Replace(t2000, StringTable.StringTable.GetString(558964), StringTable.StringTable.GetString(558972))
                                    ReportHelpers.ProcessInputText(t2000, Flag)
                                End If
                        End Select
                    Loop
                End If
            Next R
            ' This test sees UP after the possible replacement made when no categories were found.
            If UP = StringTable.StringTable.GetString(558980) Then
                ReportFormatter.ShowNotice()
                ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(666), Flag)
            End If
            General.LKE(StringTable.StringTable.GetString(558994))
            General.LKE(StringTable.StringTable.GetString(559030))
            General.LKE(StringTable.StringTable.GetString(559066))
            ' UB is inserted into its wrapper line only when it is non-empty. Otherwise the line
            ' is left out entirely.
            If UB <> "" Then
                General.LKE(StringTable.StringTable.GetString(559136) & UB & StringTable.StringTable.GetString(559178))
            End If
            General.LKE(StringTable.StringTable.GetString(559198))
            General.LKE(StringTable.StringTable.GetString(559232))
            ' Attachments are written only when Params(9) matches. Each category's field 5 is a
            ' file name relative to DefaultOutputPath, and a category is skipped unless that file
            ' exists.
            If Params(9) = StringTable.StringTable.GetString(559268) Then
                For R = 1 To ReportHelpers.maxCategInf
                    t2000 = General.GetField(ReportHelpers.tDatt(R), "5")
                    If ReportHelpers.FileSystem2.FileExists(ReportHelpers.DefaultOutputPath & t2000) Then
                        tr = Trim(t2000)
                        ' The same case-insensitive msDesc prefix strip as in the notes gives the
                        ' displayed name, while t2000 keeps the full name for the path.
                        If InStr(LCase(tr), LCase(ReportHelpers.msDesc & StringTable.StringTable.GetString(559274))) = 1 Then
                            tr = Mid(tr, Len(ReportHelpers.msDesc & StringTable.StringTable.GetString(559280)) + 1)
                        End If
                        ImSoTR = StringTable.StringTable.GetString(559286)
                        ReportHelpers.ProcessInputText(ImSoTR, Flag)
                        ImSoTR = StringTable.StringTable.GetString(559294)
                        ' LogoOrizz, two StaticTables values and Counter go to ProcessRecord, and
                        ' Counter is passed on by reference.
                        ReportFormatter.ProcessRecord(ImSoTR, LogoOrizz, StaticTables.ShortSlotG, StaticTables._VirPosi, Counter)
                        ' Sa is -1 only for an empty Params(10), so this line is then omitted.
                        If Sa > 0 Then
                            ImSoTR = StringTable.StringTable.GetString(559300) & Str(Sa) & StringTable.StringTable.GetString(559346)
                            General.LKE(ImSoTR)
                        End If
                        ImSoTR = StringTable.StringTable.GetString(559354)
                        General.LKE(ImSoTR)
                        ImSoTR = StringTable.StringTable.GetString(559424) & tr & StringTable.StringTable.GetString(559448)
                        ReportHelpers.ProcessInputText(ImSoTR, Flag)
                        ImSoTR = StringTable.StringTable.GetString(559454)
                        General.LKE(ImSoTR)
                        ImSoTR = StringTable.StringTable.GetString(559524)
                        ReportFormatter.ProcessRecord(ImSoTR, LogoOrizz, StaticTables.ShortSlotG, StaticTables._VirPosi, Counter)
                        ImSoTR = StringTable.StringTable.GetString(559530)
                        General.LKE(ImSoTR)
                        ' The last four or five characters of the lowercased name choose the
                        ' branch. Two suffixes take this block, a third goes to
                        ' ProcessReportFiles, and any other writes a fixed message.
                        If Right(LCase(t2000), 4) = StringTable.StringTable.GetString(559566) Or Right(LCase(t2000), 5) = StringTable.StringTable.GetString(559578) Then
                            x = 0
                            ' NomeApp combines a fixed prefix, the current time in a string-table
                            ' format and the category index. This keeps names distinct across
                            ' categories in one run.
                            NomeApp = StringTable.StringTable.GetString(559592) & Format(Now, StringTable.StringTable.GetString(559600)) & CStr(R)
                            ' The handler covers only the next two writes. An error there jumps to
                            ' ComeVeniva, which sets x to 1 and resumes at the following
                            ' statement. On Error GoTo 0 then turns the handler off again, and x
                            ' was reset to 0 before each file.
                            On Error GoTo ComeVeniva
                            ImSoTR = StringTable.StringTable.GetString(559632) & NomeApp & StringTable.StringTable.GetString(559678)
                            General.LKE(ImSoTR)
                            ImSoTR = StringTable.StringTable.GetString(559698) & ReportHelpers.DefaultOutputPath & t2000 & StringTable.StringTable.GetString(559744)
                            General.LKE(ImSoTR)
                            On Error GoTo 0
                            ' When a guarded write failed, a fixed text replaces the block.
                            ' Otherwise more lines follow that reuse NomeApp and embed ST2 and
                            ' Rif5.
                            If x = 1 Then
                                ImSoTR = StringTable.StringTable.GetString(559850)
                                ReportHelpers.ProcessInputText(ImSoTR, Flag)
                            Else
                                ImSoTR = StringTable.StringTable.GetString(559924) & NomeApp & StringTable.StringTable.GetString(559970)
                                General.LKE(ImSoTR)
                                ImSoTR = StringTable.StringTable.GetString(559992)
                                General.LKE(ImSoTR)
                                ImSoTR = StringTable.StringTable.GetString(560030) & ST2 & StringTable.StringTable.GetString(560086) & Rif5 & StringTable.StringTable.GetString(560118)
                                General.LKE(ImSoTR)
                                ImSoTR = StringTable.StringTable.GetString(560214)
                                General.LKE(ImSoTR)
                                ImSoTR = StringTable.StringTable.GetString(560248)
                                General.LKE(ImSoTR)
                            End If
                        Else
                            If Right(LCase(t2000), 4) = StringTable.StringTable.GetString(560284) Then
                                ' tasu(1) holds the full path. tanot(2) to tanot(10) combine fixed
                                ' strings, an empty entry and Params(13) to Params(16), and the
                                ' leading 1 passed to ProcessReportFiles matches the single file
                                ' in tasu.
                                tasu(1) = ReportHelpers.DefaultOutputPath & t2000
                                tanot(2) = StringTable.StringTable.GetString(560296)
                                tanot(3) = StringTable.StringTable.GetString(560302)
                                tanot(4) = StringTable.StringTable.GetString(560308)
                                tanot(5) = ""
                                tanot(6) = Params(13)
                                tanot(7) = Params(14)
                                tanot(8) = Params(15)
                                tanot(9) = Params(16)
                                tanot(10) = StringTable.StringTable.GetString(560314)
                                ReportFormatter.ProcessReportFiles(1, tasu, tanot)
                            Else
                                ImSoTR = StringTable.StringTable.GetString(560320)
                                ReportHelpers.ProcessInputText(ImSoTR, Flag)
                            End If
                        End If
                    End If
                Next R
            End If
        End If
        ' This exit keeps the normal path from falling into the error handler below.
        Exit Sub
ComeVeniva:
        ' Setting x to 1 records the failure, and Resume Next continues with the statement after
        ' the one that raised.
        x = 1
        Resume Next
    End Sub

End Module
End Namespace

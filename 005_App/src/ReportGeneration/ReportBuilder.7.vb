' Builds one report section from the Bijlage settings array and the item list held in
' ReportHelpers. ExportReport first turns the settings into bounded numbers or table-string
' defaults. It then counts the items of a matching column kind whose file opens under
' DefaultOutputPath. If that count is positive, it emits a header and then, item by item, a
' caption, a file reference, optional extra lines and a separator, passing each text piece to
' General.LKE or ReportHelpers.ProcessInputText. Otherwise it emits only a performer or controller
' line, and the Foutsch label flags failed file opens through ff.
Imports ZalroRel
Imports AsbestosReportTools

Namespace ReportGeneration
    Partial Module ReportBuilder

        ''' <summary>
        ''' Reads Bijlage at indexes 2 to 13, so the array must reach index 13, and only reads
        ''' Bijlage itself. x_Instelling is handed unchanged to every ProcessInputText call. The
        ''' result is the sequence of text pieces emitted; nothing is returned.
        ''' </summary>
        Public Sub ExportReport(ByRef Bijlage() As String, ByRef x_Instelling As Boolean)

            Dim x_gebouw As String
            Dim x_FaseraadplegerNaam As String
            Dim x_Controleur As String
            Dim x_Controlemoment As String
            Dim x_Fase As String
            Dim x_Foto As String
            Dim x_ConclusieParagraaf As String
            Dim x_PerformedBy As String
            Dim x_ControlledBy As String
            Dim x_AuthorisedBy As String
            Dim x_DvzControle As String

            Dim x_Count As Short
            Dim x_Kolom As Short
            Dim x_Controleur2 As Short
            Dim x_Index As Short
            Dim x_Temp As String
            Dim temp As String
            Dim ff As Short
            Dim ffile As Short

            Dim temp1 As Short
            Dim temp2 As Short
            Dim str1 As String
            Dim str2 As String
            Dim temp3 As Short
            Dim temp4 As String
            Dim FotoTekst As String
            Dim temp5 As Boolean
            Dim str3 As String
            Dim temp6 As Short
            Dim temp008 As Short
            Dim str8 As String
            Dim FotoBestand As String
            Dim x_LogBestand As String

            Dim x_VanGroep As Short
            Dim x_TotGroep As Short
            Dim x_VanKolom As Short
            Dim x_TotKolom As Short

            ' x_gebouw is reused later to hold each caption and then each item's field 4 text, so
            ' this starting value only feeds temp1.
            x_gebouw = Bijlage(2)
            x_FaseraadplegerNaam = Bijlage(3)

            x_Controleur = Bijlage(4)
            x_Controlemoment = Bijlage(5)
            x_Fase = Bijlage(6)
            x_Foto = Bijlage(7)
            x_ConclusieParagraaf = Bijlage(8)
            x_PerformedBy = Bijlage(9)
            x_ControlledBy = Bijlage(10)
            x_AuthorisedBy = Bijlage(11)

            ' temp1 is accepted in 8..30 with 10 as fallback: "12" gives 12, while "5", "40" or
            ' blank give 10. Val reads leading digits, so "12abc" also gives 12.
            If x_gebouw = "" Then
                temp1 = 10
            Else
                If Val(x_gebouw) < 8 Or Val(x_gebouw) > 30 Then
                    temp1 = 10
                Else
                    temp1 = CShort(Val(x_gebouw))
                End If

            End If


            ' str1 and str2 always end up equal in the numeric case: a value 0..6 is passed
            ' through Str, whose leading space for positives is removed by Trim, so "3" gives "3".
            ' Blank or out-of-range input takes table strings instead.
            If Trim(x_Controleur) = "" Then
                str2 = StringTable.StringTable.GetString(390472)
                str1 = StringTable.StringTable.GetString(390478)
            Else
                If Val(x_Controleur) < 0 Or Val(x_Controleur) > 6 Then
                    str2 = StringTable.StringTable.GetString(390484)
                    str1 = StringTable.StringTable.GetString(390490)
                Else
                    str2 = Trim(Str(Val(x_Controleur)))
                    str1 = Trim(Str(Val(x_Controleur)))
                End If
            End If

            ' The default is set before the conversion because the conversion runs under Resume
            ' Next. For non-numeric text such as "abc", CShort raises, the assignment is skipped
            ' and the default survives; "7" becomes "7".
            x_AuthorisedBy = StringTable.StringTable.GetString(390496)
            On Error Resume Next
            x_AuthorisedBy = CStr(CShort(Bijlage(11)))
            On Error GoTo 0

            ' A result equal to the table string, or an empty result, is replaced by a second
            ' default.
            If x_AuthorisedBy = StringTable.StringTable.GetString(390502) Or x_AuthorisedBy = "" Then
                x_AuthorisedBy = StringTable.StringTable.GetString(390508)
            End If

            ' Starts empty so that it stays empty whenever Bijlage(13) is blank.
            x_DvzControle = ""
            ' temp4 accepts a leading number in 0..16; an out-of-range value is replaced by a
            ' table string rather than clamped, and "5" gives "5".
            If Trim(Bijlage(12)) = "" Then
                temp4 = ""
            Else
                If ReportHelpers.ParseLeadingNumber(Bijlage(12)) < 0 Or ReportHelpers.ParseLeadingNumber(Bijlage(12)) > 16 Then
                    temp4 = StringTable.StringTable.GetString(390514)
                Else
                    temp4 = Trim(Str(ReportHelpers.ParseLeadingNumber(Bijlage(12))))
                End If
            End If


            ' Both the empty Then branch and the blank case leave x_DvzControle empty, so only a
            ' non-blank Bijlage(13) changes it, with an accepted range of 0..10.
            If Trim(Bijlage(13)) = "" And Trim(temp4) <> "" Then
            Else
                If Trim(Bijlage(13)) = "" Then
                    x_DvzControle = ""
                Else
                    If ReportHelpers.ParseLeadingNumber(Bijlage(13)) < 0 Or ReportHelpers.ParseLeadingNumber(Bijlage(13)) > 10 Then
                        x_DvzControle = StringTable.StringTable.GetString(390522)
                    Else
                        x_DvzControle = Trim(Str(ReportHelpers.ParseLeadingNumber(Bijlage(13))))
                    End If
                End If
            End If

            ' A ShortSlotF of 999 selects the span of groups 1 to GroupCount; any other value
            ' selects that single group. In both cases the column span ends at ColumnCounts of the
            ' last group.
            If LookupTables.StaticTables.ShortSlotF = 999 Then
                x_VanGroep = 1
                x_TotGroep = ReportHelpers.GroupCount
                x_VanKolom = 1
                x_TotKolom = ReportHelpers.ColumnCounts(x_TotGroep)
            Else
                x_VanGroep = LookupTables.StaticTables.ShortSlotF
                x_TotGroep = LookupTables.StaticTables.ShortSlotF
                x_VanKolom = 1
                x_TotKolom = ReportHelpers.ColumnCounts(x_TotGroep)
            End If

            ' str3 is a fixed table string inserted into the header at the second header line.
            str3 = StringTable.StringTable.GetString(390532)

            ' temp5 records whether any column of the matching kind exists, even one with no
            ' items. temp6 counts openable files, and together they pick one of three outcomes
            ' below.
            temp5 = False

            temp2 = 0

            temp6 = 0
            ' Counting pass. Example: if three items match the prefix of one matching column and
            ' all three files open, temp6 becomes 3. An item whose text matches the prefixes of
            ' two matching columns is counted twice.
            For x_Count = 1 To ReportHelpers.GroupCount
                For x_Kolom = 1 To ReportHelpers.ColumnCounts(x_Count)
                    If ReportHelpers.ColumnKinds(x_Count, x_Kolom) = StringTable.StringTable.GetString(390548) Then
                        temp5 = True
                        If ReportHelpers.ItemCount > 0 Then
                            For x_Controleur2 = 1 To ReportHelpers.ItemCount
                                ' Only items whose field 6 equals the table string or is blank
                                ' take part. The output loop uses the same filter, so its entries
                                ' line up with this count.
                                If General.GetField(ReportHelpers.ItemsCopy(x_Controleur2), 6) = StringTable.StringTable.GetString(390554) Or General.GetField(ReportHelpers.ItemsCopy(x_Controleur2), 6) = "" Then
                                    ' The prefix is a table string, the column code, and a second
                                    ' table string; it is compared with the start of the trimmed
                                    ' item text.
                                    temp = StringTable.StringTable.GetString(390560) + ReportHelpers.ColumnCodes(x_Count, x_Kolom) + StringTable.StringTable.GetString(390570)
                                    If Left(Trim(ReportHelpers.ItemsCopy(x_Controleur2)), Len(temp)) = temp Then

                                        ' ff is reset before each attempt. On failure Foutsch sets
                                        ' it to 1 and resumes after the failing statement, so a
                                        ' failed open skips FileClose and is not counted.
                                        ff = 0
                                        On Error GoTo Foutsch
                                        ffile = FreeFile()
                                        FileOpen(ffile, ReportHelpers.DefaultOutputPath + General.GetField(ReportHelpers.ItemsCopy(x_Controleur2), 3), OpenMode.Input, OpenAccess.Read, OpenShare.Shared, -1)
                                        On Error GoTo 0
                                        If ff = 0 Then
                                            FileClose(ffile)
                                            temp6 = temp6 + 1
                                        End If
                                    End If

                                End If
                            Next
                        End If

                    End If
                Next
            Next

            FotoTekst = ""
            If temp5 = True And temp6 > 0 Then

                ' The progress bar is used only when giTelOleVoortgang is above -1 and there are
                ' more than three files. The range settings run under Resume Next, so a failed
                ' property set does not stop the report.
                If STARTRAP.giTelOleVoortgang > -1 And temp6 > 3 Then


                    On Error Resume Next
                    RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Minimum = 0
                    RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Maximum = temp6
                    RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Value = 0
                    On Error GoTo 0
                    RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Visible = True
                    System.Windows.Forms.Application.DoEvents()
                    RapportVoortgang.VoortgangRapportfrm.BringToFront()

                End If

                ' The conclusion paragraph is emitted between fixed pieces only when it is
                ' non-blank.
                If Trim(x_ConclusieParagraaf) <> "" Then
                    x_Temp = StringTable.StringTable.GetString(390576)
                    General.LKE(x_Temp)
                    Call ReportHelpers.ProcessInputText(x_ConclusieParagraaf, x_Instelling)


                    x_Temp = StringTable.StringTable.GetString(390646)
                    Call ReportHelpers.ProcessInputText(x_Temp, x_Instelling)

                    x_Temp = StringTable.StringTable.GetString(390652)
                    General.LKE(x_Temp)

                End If

                ' Four per file minus two: temp6 = 3 gives 10. Str pads positive numbers with a
                ' space, so the header text receives " 1" and " 10".
                temp2 = temp6 * 4
                temp2 = temp2 - 2

                temp008 = 1

                x_Temp = StringTable.StringTable.GetString(390722) + Str(temp008) + StringTable.StringTable.GetString(390786) + Str(temp2) + StringTable.StringTable.GetString(390812)
                General.LKE(x_Temp)

                x_Temp = StringTable.StringTable.GetString(390818) + str3 + StringTable.StringTable.GetString(390896)
                General.LKE(x_Temp)

                x_Temp = StringTable.StringTable.GetString(390904)
                General.LKE(x_Temp)

                ' temp1, the value accepted in 8..30, is embedded here.
                x_Temp = StringTable.StringTable.GetString(390944) + Str(temp1) + StringTable.StringTable.GetString(390990)
                General.LKE(x_Temp)

                x_Temp = StringTable.StringTable.GetString(390998)
                General.LKE(x_Temp)


                ' The name line is left out entirely when Bijlage(3) is empty.
                If x_FaseraadplegerNaam <> "" Then
                    x_Temp = StringTable.StringTable.GetString(391068) + x_FaseraadplegerNaam + StringTable.StringTable.GetString(391110)
                    General.LKE(x_Temp)
                End If

                ' str2 and str1 from the Bijlage(4) handling are embedded together in one line.
                x_Temp = StringTable.StringTable.GetString(391118) + str2 + StringTable.StringTable.GetString(391174) + str1 + StringTable.StringTable.GetString(391206)
                General.LKE(x_Temp)

                x_Temp = StringTable.StringTable.GetString(391302)
                General.LKE(x_Temp)

                x_Temp = StringTable.StringTable.GetString(391376)
                General.LKE(x_Temp)
                x_Temp = StringTable.StringTable.GetString(391404)
                ReportHelpers.ProcessInputText(x_Temp, x_Instelling)

                ' temp3 counts prefix matches in the output pass. It advances before the file
                ' check, so a match whose file fails to open still raises it.
                temp3 = 0

                ' The output pass loops over items on the outside, unlike the counting pass, so
                ' entries appear in item-list order.
                For x_Controleur2 = 1 To ReportHelpers.ItemCount
                    If General.GetField(ReportHelpers.ItemsCopy(x_Controleur2), 6) = StringTable.StringTable.GetString(391422) Or General.GetField(ReportHelpers.ItemsCopy(x_Controleur2), 6) = "" Then

                        For x_Count = 1 To ReportHelpers.GroupCount
                            For x_Kolom = 1 To ReportHelpers.ColumnCounts(x_Count)
                                If ReportHelpers.ColumnKinds(x_Count, x_Kolom) = StringTable.StringTable.GetString(391428) Then
                                    temp = StringTable.StringTable.GetString(391434) + ReportHelpers.ColumnCodes(x_Count, x_Kolom) + StringTable.StringTable.GetString(391444)
                                    If Left(Trim(ReportHelpers.ItemsCopy(x_Controleur2)), Len(temp)) = temp Then

                                        x_Index = x_Controleur2
                                        temp3 = temp3 + 1

                                        If STARTRAP.giTelOleVoortgang > -1 And temp6 > 3 Then
                                            On Error Resume Next
                                            ' Maximum is raised because temp3 can pass temp6: with
                                            ' four openable files and one match whose file fails
                                            ' to open, temp3 reaches 5.
                                            If RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Maximum < temp3 Then
                                                RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Maximum = temp3
                                            End If
                                            RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Value = temp3
                                            On Error GoTo 0
                                            RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Visible = True
                                            System.Windows.Forms.Application.DoEvents()
                                            RapportVoortgang.VoortgangRapportfrm.BringToFront()
                                        End If

                                        ' ShowNotice is called between entries, starting with the
                                        ' second.
                                        If (temp3 > 1) Then App.ReportFiles.ReportFormatter.ShowNotice()

                                        If x_Foto = StringTable.StringTable.GetString(391450) Then
                                            x_Temp = StringTable.StringTable.GetString(391456)
                                            General.LKE(x_Temp)
                                            x_Temp = StringTable.StringTable.GetString(391486)
                                            General.LKE(x_Temp)
                                        End If

                                        ' Field 3 names the item's file relative to
                                        ' DefaultOutputPath, as in the counting pass.
                                        FotoBestand = General.GetField(ReportHelpers.ItemsCopy(x_Index), 3)
                                        x_LogBestand = ""
                                        str8 = ""
                                        ' str8 picks a variant for ResolveReportFileName according
                                        ' to FotoTekst; it stays empty when FotoTekst matches
                                        ' neither table string.
                                        If FotoTekst = StringTable.StringTable.GetString(391522) Then
                                            str8 = StringTable.StringTable.GetString(391532)
                                        End If
                                        If FotoTekst = StringTable.StringTable.GetString(391538) Then
                                            str8 = StringTable.StringTable.GetString(391546)
                                        End If

                                        ' x_LogBestand is cleared just before this call and
                                        ' checked after the entry, where a non-empty value is
                                        ' opened.
                                        FotoBestand = AsbestosReport.ReportBuilder.ResolveReportFileName(x_LogBestand, FotoBestand, str8, "", "")

                                        ' The resolved name is checked again. On failure the whole
                                        ' entry body is skipped, but temp3 has already advanced.
                                        ff = 0
                                        On Error GoTo Foutsch
                                        ffile = FreeFile()
                                        FileOpen(ffile, ReportHelpers.DefaultOutputPath + FotoBestand, OpenMode.Input, OpenAccess.Read, OpenShare.Shared, -1)
                                        On Error GoTo 0
                                        If ff = 0 Then
                                            FileClose(ffile)

                                            ' Resume Next stays in force through the size, copy,
                                            ' wait and extra-line steps, until the On Error GoTo 0
                                            ' further down.
                                            On Error Resume Next
                                            ' Either size value is enough for ResolveImageSize.
                                            ' Clearing x_Controlemoment then suppresses the time
                                            ' block for this item and every later one, since
                                            ' nothing restores it.
                                            If Not (temp4 = "") Or Not (x_DvzControle = "") Then
                                                x_Temp = ReportHelpers.DefaultOutputPath + FotoBestand
                                                Call ResolveImageSize(temp4, x_DvzControle, x_Temp)
                                                x_Controlemoment = ""
                                            End If
                                            ' With CopyOutputEnabled the file is copied to
                                            ' CommonAppDataPath and a fixed piece is emitted;
                                            ' otherwise the emitted piece embeds the full source
                                            ' path.
                                            If ReportHelpers.CopyOutputEnabled Then
                                                FileCopy(ReportHelpers.DefaultOutputPath + FotoBestand, App.Folders.FolderPaths.CommonAppDataPath)
                                                System.Windows.Forms.Application.DoEvents()
                                                x_Temp = StringTable.StringTable.GetString(391552)
                                                General.LKE(x_Temp)
                                            Else
                                                x_Temp = StringTable.StringTable.GetString(391718) + ReportHelpers.DefaultOutputPath + FotoBestand + StringTable.StringTable.GetString(391770)
                                                General.LKE(x_Temp)
                                            End If

                                            ' The pause length comes from FloatTable(22), the same
                                            ' entry used for the two later pauses in each entry.
                                            ReportDiagnostics.DiagnosticLog.WaitSeconds(LookupTables.StaticTables.FloatTable(22))

                                            ' This block runs only while Bijlage(5) is non-empty
                                            ' and no size value has been resolved yet; the value
                                            ' is embedded twice.
                                            If x_Controlemoment <> "" Then
                                                x_Temp = StringTable.StringTable.GetString(391816)
                                                General.LKE(x_Temp)
                                                x_Temp = StringTable.StringTable.GetString(391850) + x_Controlemoment + StringTable.StringTable.GetString(391906) + x_Controlemoment + StringTable.StringTable.GetString(391940)
                                                General.LKE(x_Temp)
                                                ReportDiagnostics.DiagnosticLog.WaitSeconds(LookupTables.StaticTables.FloatTable(22))
                                                x_Temp = StringTable.StringTable.GetString(391950)
                                                General.LKE(x_Temp)
                                            End If
                                            On Error Resume Next
                                            ' Unlike the check above, this needs both temp4 and
                                            ' x_DvzControle, and embeds both.
                                            If Not (temp4 = "") And Not (x_DvzControle = "") Then
                                                x_Temp = StringTable.StringTable.GetString(391980)
                                                General.LKE(x_Temp)
                                                x_Temp = StringTable.StringTable.GetString(392014) + temp4 + StringTable.StringTable.GetString(392096) + x_DvzControle + StringTable.StringTable.GetString(392132)
                                                General.LKE(x_Temp)
                                                ReportDiagnostics.DiagnosticLog.WaitSeconds(LookupTables.StaticTables.FloatTable(22))
                                                x_Temp = StringTable.StringTable.GetString(392146)
                                                General.LKE(x_Temp)
                                            End If

                                            On Error GoTo 0

                                            On Error GoTo 0


                                            App.ReportFiles.ReportFormatter.ShowNotice()

                                            ' Caption prefix: when x_Fase equals the table string,
                                            ' the number stands alone. Other non-blank values
                                            ' become x_Fase + separator + number, and a blank
                                            ' x_Fase gets a default prefix. The number is
                                            ' requested with the item index x_Index.
                                            If Trim(x_Fase) = StringTable.StringTable.GetString(392176) Then
                                                x_gebouw = GetOrAssignPhotoNumber(x_Index)
                                            Else
                                                If Trim(x_Fase) <> "" Then
                                                    x_gebouw = Trim(x_Fase) + StringTable.StringTable.GetString(392182) + GetOrAssignPhotoNumber(x_Index)
                                                Else
                                                    x_gebouw = StringTable.StringTable.GetString(392188) + GetOrAssignPhotoNumber(x_Index)
                                                End If
                                            End If

                                            ' The caption built above is emitted with a suffix
                                            ' through ProcessInputText.
                                            x_Temp = StringTable.StringTable.GetString(392214)
                                            General.LKE(x_Temp)

                                            x_Temp = x_gebouw + StringTable.StringTable.GetString(392234)
                                            Call ReportHelpers.ProcessInputText(x_Temp, x_Instelling)

                                            If x_Foto = StringTable.StringTable.GetString(392240) Then
                                                x_Temp = StringTable.StringTable.GetString(392246)
                                                General.LKE(x_Temp)
                                                x_Temp = StringTable.StringTable.GetString(392338)
                                                Call ReportHelpers.ProcessInputText(x_Temp, x_Instelling)
                                            End If

                                            x_Temp = StringTable.StringTable.GetString(392344)
                                            General.LKE(x_Temp)

                                            ' x_gebouw now holds the item's field 4. The blank
                                            ' test trims, but the untrimmed text is kept.
                                            x_gebouw = ""
                                            If Trim(General.GetField(ReportHelpers.ItemsCopy(x_Index), 4)) <> "" Then
                                                x_gebouw = x_gebouw + General.GetField(ReportHelpers.ItemsCopy(x_Index), 4)
                                            End If

                                            If x_Foto = StringTable.StringTable.GetString(392364) Then
                                                x_Temp = StringTable.StringTable.GetString(392370)
                                                General.LKE(x_Temp)
                                                x_Temp = StringTable.StringTable.GetString(392460)
                                                General.LKE(x_Temp)

                                            End If

                                            x_Temp = x_gebouw + StringTable.StringTable.GetString(392496)
                                            Call ReportHelpers.ProcessInputText(x_Temp, x_Instelling)

                                            ' Separators appear only between entries: with temp6 =
                                            ' 3, the first and second entries get one and the
                                            ' third does not. Each separator embeds x_AuthorisedBy
                                            ' twice.
                                            If temp3 < temp6 Then
                                                App.ReportFiles.ReportFormatter.ShowNotice()

                                                x_Temp = StringTable.StringTable.GetString(392502)
                                                General.LKE(x_Temp)

                                                x_Temp = StringTable.StringTable.GetString(392572) + x_AuthorisedBy + StringTable.StringTable.GetString(392622)
                                                General.LKE(x_Temp)

                                                App.ReportFiles.ReportFormatter.ShowNotice()

                                                x_Temp = StringTable.StringTable.GetString(392630) + x_AuthorisedBy + StringTable.StringTable.GetString(392680)
                                                General.LKE(x_Temp)

                                            End If


                                        End If

                                        ' A log name left non-empty after resolution is opened
                                        ' from DefaultOutputPath, after ProperPath adjusts the
                                        ' folder, and is then cleared.
                                        If x_LogBestand <> "" Then
                                            ReportHelpers.SystemHelper.OpenFile(General.ProperPath(ReportHelpers.DefaultOutputPath) + x_LogBestand)
                                            x_LogBestand = ""
                                        End If
                                    End If
                                End If
                            Next
                        Next
                    End If
                Next

                ' The bar is hidden under the same condition that showed it.
                If STARTRAP.giTelOleVoortgang > -1 And temp6 > 3 Then
                    RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Visible = False
                    System.Windows.Forms.Application.DoEvents()
                    RapportVoortgang.VoortgangRapportfrm.BringToFront()
                End If

                ' The closing pieces are separated by pauses taken from FloatTable(23) and
                ' FloatTable(24).
                ReportDiagnostics.DiagnosticLog.WaitSeconds(LookupTables.StaticTables.FloatTable(23))
                x_Temp = StringTable.StringTable.GetString(392688)
                General.LKE(x_Temp)
                ReportDiagnostics.DiagnosticLog.WaitSeconds(LookupTables.StaticTables.FloatTable(24))
                x_Temp = StringTable.StringTable.GetString(392716)
                General.LKE(x_Temp)

                x_Temp = StringTable.StringTable.GetString(392750)
                General.LKE(x_Temp)
            Else
                ' This branch also covers temp5 being True with temp6 = 0. No matching column kind
                ' gives the performer line; matching columns without openable files give the
                ' controller line.
                If temp5 = False Then

                    If Trim(x_PerformedBy) <> "" Then
                        x_Temp = Trim(x_PerformedBy) + StringTable.StringTable.GetString(392786)
                        Call ReportHelpers.ProcessInputText(x_Temp, x_Instelling)
                    End If

                Else

                    If Trim(x_ControlledBy) <> "" Then
                        x_Temp = Trim(x_ControlledBy) + StringTable.StringTable.GetString(392792)
                        Call ReportHelpers.ProcessInputText(x_Temp, x_Instelling)
                    End If

                End If

            End If

            ' Runs on every path, after either branch.
            If LookupTables.StaticTables.ShortSlotsA(5) = 1 Or ReportHelpers.GroupCount > 100 Then
                x_Temp = StringTable.StringTable.GetString(392798)
                General.LKE(x_Temp)
            End If

            ' Keeps normal flow from falling into the Foutsch handler.
            Exit Sub

' Foutsch is reached only while On Error GoTo Foutsch is active around FreeFile and FileOpen.
' Resume Next returns to the On Error GoTo 0 after the failed statement, and ff = 1 then skips the
' close and the entry.
Foutsch:
            ff = 1
            Resume Next

        End Sub


    End Module
End Namespace

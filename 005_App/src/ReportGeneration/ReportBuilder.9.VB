Imports ZalroRel
Imports AsbestosReportTools
Imports LookupTables
Imports App.ReportFiles
Imports App.Dialogs
Imports ReportDiagnostics

Namespace ReportGeneration
    Partial Module ReportBuilder
        Public Sub BuildReport(ByRef sFormName As String, ByRef vREpArray() As String)
            Dim cLetter As String = ""
            Dim jobNum As String = vREpArray(2)
            Dim tempstr As String = vREpArray(3)
            Dim ProjectMgr As String = vREpArray(4)
            Dim quoteStatus As String = vREpArray(5)
            Dim clientACNum As String = vREpArray(8)
            Dim clientClientGroup As String = vREpArray(9)

            sFormName = Trim(UCase(sFormName))
            If sFormName = "REG870" Then
                sFormName = "REG32"
            ElseIf sFormName = "REG871" Then
                sFormName = "REG33"
            ElseIf sFormName = "REG2001" Then
                sFormName = "REGEM"
            End If
            If (sFormName <> "REG30" And sFormName <> "REG34" And sFormName <> "REGGM") Then sFormName = ""

            Dim fontsize As Short
            If tempstr = "" Then
                fontsize = 8
            ElseIf (Val(tempstr) < 6 Or Val(tempstr) > 12) Then
                fontsize = 8
            Else
                fontsize = CShort(Val(tempstr))
            End If

            Dim sProjMgr As String
            Dim sProjMobile As String
            If Trim(ProjectMgr) = "" Then
                sProjMgr = "Jordan Sample"
                sProjMobile = "0400 000 000"
            Else
                If Val(ProjectMgr) < 0 Or Val(ProjectMgr) > 15 Then
                    sProjMgr = "Jordan Sample"
                    sProjMobile = "0400 000 000"
                Else
                    sProjMgr = Trim(Str(Val(ProjectMgr)))
                    sProjMobile = Trim(Str(Val(ProjectMgr)))
                End If
            End If

            Dim imagenumtotal As Double
            If quoteStatus = "2ND DRAFT" Then
                imagenumtotal = 25
            Else
                imagenumtotal = 16.3
            End If

            Dim tempNum As Double

            Dim isImages As Boolean = True

            If vREpArray(7) <> "" Then
                isImages = False
                vREpArray(7) = Replace(vREpArray(7), "t", ";", 1, -1, CompareMethod.Binary)
                Do
                    vREpArray(7) = Replace(vREpArray(7), "t", ";", 1, -1, CompareMethod.Binary)
                Loop Until InStr(vREpArray(7), "t", CompareMethod.Binary) = 0
                If Left(vREpArray(7), 1) = ";" Then vREpArray(7) = Mid(vREpArray(7), 2)
                If Not (Right(vREpArray(7), 1) = ";") Then vREpArray(7) = vREpArray(7) & ";"
            End If

            Dim strimage As String = vREpArray(7)
            Dim imagechrysotileImage As String = ReadToken(vREpArray(6), 1, ";", strimage)
            Dim imageamositeImage As String = ReadToken(vREpArray(6), 2, ";", strimage)
            Dim imagetricImage As String = ReadToken(vREpArray(6), 3, ";", strimage)
            Dim imagecroceImage As String = ReadToken(vREpArray(6), 4, ";", strimage)
            Dim imageanthoImage As String = ReadToken(vREpArray(6), 5, ";", strimage)
            Dim imagefibrousImage As String = ReadToken(vREpArray(6), 6, ";", strimage)
            Dim imagecementImage As String = ReadToken(vREpArray(6), 7, ";", strimage)
            Dim imageinsulatImage As String = ReadToken(vREpArray(6), 8, ";", strimage)
            Dim imagemortarsImage As String = ReadToken(vREpArray(6), 9, ";", strimage)
            Dim imageidealformImage As String = ReadToken(vREpArray(6), 10, ";", strimage)
            Dim imagesadbeadImage As String = ReadToken(vREpArray(6), 11, ";", strimage)
            Dim imagebitumenImage As String = ReadToken(vREpArray(6), 12, ";", strimage)

            If isImages Then
                Dim strimage2 As String = ""
                strimage = ";" & strimage
                If InStr(strimage, ";Chrys") > 0 Then strimage2 &= ";chrysotile"
                If InStr(strimage, ";Crocid") > 0 Then strimage2 &= ";crocidolite"
                If InStr(strimage, ";Amosit") > 0 Then strimage2 &= ";amosite"
                If InStr(strimage, ";Tremol") > 0 Then strimage2 &= ";tremolite"
                If InStr(strimage, ";Antho") > 0 Then strimage2 &= ";anthophyllite"
                If InStr(strimage, ";Fibrous A") > 0 Then strimage2 &= ";Fibrous Ace"
                If InStr(strimage, ";Mortar") > 0 Then strimage2 &= ";Mortars"
                If InStr(strimage, ";Bitumen") > 0 Then strimage2 &= ";Bitumen"
                If InStr(strimage, ";Ideal F") > 0 Then strimage2 &= ";Ideal Form"
                If InStr(strimage, ";Insulat") > 0 Then strimage2 &= ";Insulating"
                If InStr(strimage, ";Cement") > 0 Then strimage2 &= ";Cement"
                If InStr(strimage, ";Sad Bead") > 0 Then strimage2 &= ";Sad Bead"
                strimage = strimage2
            End If

            ' get weightings for inc where image is valid
            Dim bbe, bbr, bbw, bbm, bbx, bbl, bbh, bbv, bbb, bbf, bbd, bbs As Short
            bbe = 2
            bbr = 3
            bbw = 3
            bbm = 2
            bbx = 2
            bbl = 1
            bbh = 1
            bbf = 3
            bbd = 3
            bbb = 1
            bbs = 3
            bbv = 4

            Dim tImage As Double = 0.0#
            If imagechrysotileImage = "x" Then tImage += bbe
            If imageamositeImage = "x" Then tImage += bbr
            If imagetricImage = "x" Then tImage += bbw
            If imagecroceImage = "x" Then tImage += bbm
            If imageanthoImage = "x" Then tImage += bbx
            If imagefibrousImage = "x" Then tImage += bbl
            If imagecementImage = "x" Then tImage += bbh
            If imageinsulatImage = "x" Then tImage += bbf
            If imagemortarsImage = "x" Then tImage += bbd
            If imageidealformImage = "x" Then tImage += bbb
            If imagesadbeadImage = "x" Then tImage += bbs
            If imagebitumenImage = "x" Then tImage += bbv

            ' convert inc weightings into percentages
            Dim inc0 As Double = 0.0#
            Dim inc1 As Double = 0.0#
            Dim inc2 As Double = 0.0#
            Dim inc3 As Double = 0.0#
            Dim inc4 As Double = 0.0#
            Dim inc5 As Double = 0.0#
            Dim inc6 As Double = 0.0#
            Dim inc7 As Double = 0.0#
            Dim inc8 As Double = 0.0#
            Dim inc9 As Double
            Dim inc10 As Double = 0.0#
            Dim inc11 As Double = 0.0#
            Dim inc12 As Double = 0.0#

            If imagechrysotileImage = "x" Then _
                inc0 = Format((imagenumtotal / tImage) * bbe, "#0.00")
            If imageamositeImage = "x" Then _
                inc1 = Format((imagenumtotal / tImage) * bbr, "#0.00")
            If imagetricImage = "x" Then _
                inc2 = Format((imagenumtotal / tImage) * bbw, "#0.00")
            If imagecroceImage = "x" Then _
                inc3 = Format((imagenumtotal / tImage) * bbm, "#0.00")
            If imageanthoImage = "x" Then _
                inc4 = Format((imagenumtotal / tImage) * bbx, "#0.00")
            If imagefibrousImage = "x" Then _
                inc5 = Format((imagenumtotal / tImage) * bbl, "#0.00")
            If imagecementImage = "x" Then _
                inc6 = Format((imagenumtotal / tImage) * bbh, "#0.00")
            If imageinsulatImage = "x" Then _
                inc7 = Format((imagenumtotal / tImage) * bbf, "#0.00")
            If imagemortarsImage = "x" Then _
                inc8 = Format((imagenumtotal / tImage) * bbd, "#0.00")
            If imageidealformImage = "x" Then _
                inc10 = Format((imagenumtotal / tImage) * bbb, "#0.00")
            If imagesadbeadImage = "x" Then _
                inc11 = Format((imagenumtotal / tImage) * bbs, "#0.00")
            If imagebitumenImage = "x" Then _
                inc12 = Format((imagenumtotal / tImage) * bbv, "#0.00")

            ' adjust inc for rounding error
            tempNum = inc0 + inc1 + inc2 + inc3 + inc4 + inc5 + inc6 + inc7 + inc8 + inc10 + inc11 + inc12
            tempNum = Format(imagenumtotal - tempNum, "#0.00")

            If Not (tempNum = 0) Then
                If (Not (tempNum = 0)) And (inc0 > 0) Then
                    inc0 += tempNum
                    tempNum = 0
                End If
                If (Not (tempNum = 0)) And (inc1 > 0) Then
                    inc1 += tempNum
                    tempNum = 0
                End If
                If (Not (tempNum = 0)) And (inc2 > 0) Then
                    inc2 += tempNum
                    tempNum = 0
                End If
                If (tempNum > 0) And (inc3 > 0) Then
                    inc1 += tempNum
                    tempNum = 0
                End If
                If (tempNum > 0) And (inc4 > 0) Then
                    inc1 += tempNum
                    tempNum = 0
                End If
                If (tempNum > 0) And (inc5 > 0) Then
                    inc1 += tempNum
                    tempNum = 0
                End If
                If (tempNum > 0) And (inc6 > 0) Then
                    inc1 += tempNum
                    tempNum = 0
                End If
                If (tempNum > 0) And (inc7 > 0) Then
                    inc1 += tempNum
                    tempNum = 0
                End If
                If (tempNum > 0) And (inc8 > 0) Then
                    inc1 += tempNum
                    tempNum = 0
                End If
                If (tempNum > 0) And (inc9 > 0) Then
                    inc1 += tempNum
                    tempNum = 0
                End If
                If (tempNum > 0) And (inc10 > 0) Then
                    inc1 += tempNum
                    tempNum = 0
                End If
                If (Not (tempNum = 0)) And (inc11 > 0) Then
                    inc1 += tempNum
                    tempNum = 0
                End If
                If (Not (tempNum = 0)) And (inc12 > 0) Then
                    inc1 += tempNum
                    tempNum = 0
                End If
            End If

            ' count number of resps
            Dim responses0 As Short = 0
            Dim resp As Boolean = False
            Dim intLoop As Short
            For intLoop = 1 To ReportHelpers.GroupCount
                If Not (ReportHelpers.Labels(intLoop) = "") Then
                    resp = True
                    responses0 = responses0 + 1
                End If
            Next intLoop

            ' if there is an image then show it
            If resp Or ((Not resp) And Left(UCase(clientACNum), 7) = "IDEALGA") Then
                If ((Not resp) And Left(UCase(clientACNum), 7) = "IDEALGA") Then
                    If Len(clientACNum) > 7 Then
                        jobNum = Mid(clientACNum, 8)
                    End If
                    clientACNum = "IDEALGA"
                    responses0 = 1
                End If

                responses0 = responses0 + 1
                If responses0 > 100 Then responses0 = 3

                Dim count1 As Short = 0
                If imagechrysotileImage = "x" Then count1 = count1 + 1
                If imageamositeImage = "x" Then count1 = count1 + 1
                If imagetricImage = "x" Then count1 = count1 + 1
                If imagecroceImage = "x" Then count1 = count1 + 1
                If imageanthoImage = "x" Then count1 = count1 + 1
                If imagefibrousImage = "x" Then count1 = count1 + 1
                If imagecementImage = "x" Then count1 = count1 + 1
                If imageinsulatImage = "x" Then count1 = count1 + 1
                If imagemortarsImage = "x" Then count1 = count1 + 1
                If imageidealformImage = "x" Then count1 = count1 + 1
                If imagesadbeadImage = "x" Then count1 = count1 + 1
                If imagebitumenImage = "x" Then count1 = count1 + 1

                If Not (Trim(jobNum) = "") Then
                    SplitAndProcessEntries(jobNum, "", StaticTables.WriteDraftOnDoc)
                End If

                LKE("<if:ClientACNum2><where:srid=='" & Str(count1) & "" & Str(responses0) & "'>")
                LKE("<if:Branches><where:srid==''>")
                LKE("<if:ReportJobs><where(.self!JobNumber = '" & Str(fontsize) & "')>")
                LKE("<start:QREPORTS>" & sProjMgr & "" & sProjMobile & "")
                LKE("<if:QReportsForms.FormName><NOT NULL><where:QReportsForms.FormName==''>")
                LKE("<start:QREPORTLINES>")
                LKE("<if:QNotes><NOT NULL>")
                Call ReportHelpers.ProcessInputText("<if:QNotes><NOT NULL>", StaticTables.WriteDraftOnDoc)
                LKE("<if:QCommonImages.Reference><NOT NULL><where:QCommonImages.Reference=='fsx'>")
                LKE("<start:LUDWIG>")
                If clientClientGroup = "" Then
                    LKE("")
                    LKE("")
                End If
                LKE("")
                Call ReportHelpers.ProcessInputText("<if:QCommonImages.Reference><NOT NULL><where:QCommonImages.Reference=='fsx'>", StaticTables.WriteDraftOnDoc)

                Dim isFirst As Boolean = True
                tempNum = 0

                Do
                    tempNum += 1
                    tempstr = GetField(strimage, CStr(tempNum))
                    If tempstr = "" Then Exit Do
                    Select Case tempstr
                        Case "chrysotile"
                            If imagechrysotileImage = "x" Then
                                If Not isFirst Then ReportFormatter.ShowNotice()
                                isFirst = False
                                LKE("_______________" & inc0 & "%" & vbTab & cLetter & vbTab & "(Chrysotile)")
                                Call ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(750), StaticTables.WriteDraftOnDoc)
                            End If
                        Case "amosite"
                            If imageamositeImage = "x" Then
                                If Not isFirst Then ReportFormatter.ShowNotice()
                                isFirst = False
                                LKE("_______________" & inc1 & "%" & vbTab & cLetter & vbTab & "(Amosite)")
                                Call ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(751), StaticTables.WriteDraftOnDoc)
                            End If
                        Case "croc"
                            If imagetricImage = "x" Then
                                If Not isFirst Then ReportFormatter.ShowNotice()
                                isFirst = False
                                LKE("_______________" & inc2 & "%" & vbTab & cLetter & vbTab & "(Crocidolite)")
                                Call ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(761), StaticTables.WriteDraftOnDoc)
                            End If
                        Case "tric"
                            If imagecroceImage = "x" Then
                                If Not isFirst Then ReportFormatter.ShowNotice()
                                isFirst = False
                                LKE("_______________" & inc3 & "%" & vbTab & cLetter & vbTab & "(Tremolite)")
                                Call ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(752), StaticTables.WriteDraftOnDoc)
                            End If
                        Case "antho"
                            If imageanthoImage = "x" Then
                                If Not isFirst Then ReportFormatter.ShowNotice()
                                isFirst = False
                                LKE("_______________" & inc4 & "%" & vbTab & cLetter & vbTab & "(Anthophyllite)")
                                Call ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(753), StaticTables.WriteDraftOnDoc)
                            End If
                        Case "fibrous ace"
                            If imagefibrousImage = "x" Then
                                If Not isFirst Then ReportFormatter.ShowNotice()
                                isFirst = False
                                LKE("_______________" & inc5 & "%" & vbTab & cLetter & vbTab & "(Fibrous Ace)")
                                Call ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(754), StaticTables.WriteDraftOnDoc)
                            End If
                        Case "mortar"
                            If imagecementImage = "x" Then
                                If Not isFirst Then ReportFormatter.ShowNotice()
                                isFirst = False
                                LKE("_______________" & inc6 & "%" & vbTab & cLetter & vbTab & "(Mortars)")
                                Call ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(755), StaticTables.WriteDraftOnDoc)
                            End If
                        Case "ideal"
                            If imageinsulatImage = "x" Then
                                If Not isFirst Then ReportFormatter.ShowNotice()
                                isFirst = False
                                LKE("_______________" & inc7 & "%" & vbTab & cLetter & vbTab & "(Ideal Form)")
                                Call ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(756), StaticTables.WriteDraftOnDoc)
                            End If
                        Case "cement"
                            If imagemortarsImage = "x" Then
                                If Not isFirst Then ReportFormatter.ShowNotice()
                                isFirst = False
                                LKE("_______________" & inc8 & "%" & vbTab & cLetter & vbTab & "(Cement)")
                                Call ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(757), StaticTables.WriteDraftOnDoc)
                            End If
                        Case "cement products"
                            If imageidealformImage = "x" Then
                                If Not isFirst Then ReportFormatter.ShowNotice()
                                isFirst = False
                                LKE("_______________" & inc10 & "%" & vbTab & cLetter & vbTab & "(Cement Products)")
                                Call ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(758), StaticTables.WriteDraftOnDoc)
                            End If
                        Case "sad bead"
                            If imagesadbeadImage = "x" Then
                                If Not isFirst Then ReportFormatter.ShowNotice()
                                isFirst = False
                                LKE("_______________" & inc11 & "%" & vbTab & cLetter & vbTab & "(Sad Bead)")
                                Call ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(759), StaticTables.WriteDraftOnDoc)
                            End If
                        Case "bitumen"
                            If imagebitumenImage = "x" Then
                                If Not isFirst Then ReportFormatter.ShowNotice()
                                isFirst = False
                                LKE("_______________" & inc12 & "%" & vbTab & cLetter & vbTab & "(Bitumen)")
                                Call ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(760), StaticTables.WriteDraftOnDoc)
                            End If
                    End Select
                Loop

                Dim sText As String
                Dim s As String
                Dim s2 As String
                Dim w As Short

                For intLoop = 1 To ReportHelpers.GroupCount
                    resp = False
                    If Not (ReportHelpers.Labels(intLoop) = "") Then resp = True

                    If resp Then
                        tempNum = 0
                        Do
                            tempNum += 1
                            tempstr = GetField(strimage, CStr(tempNum))
                            If tempstr = "" Then Exit Do
                            Select Case tempstr
                                Case "chrysotile"
                                    If imagechrysotileImage = "x" Then
                                        ReportFormatter.ShowNotice()
                                        Call ReportHelpers.ProcessInputText(ReportHelpers.Labels(intLoop), StaticTables.WriteDraftOnDoc)
                                    End If
                                Case "amosit"
                                    If imageamositeImage = "x" Then
                                        ReportFormatter.ShowNotice()
                                        Call ReportHelpers.ProcessInputText(ReportHelpers.AmositeTexts(intLoop), StaticTables.WriteDraftOnDoc)
                                    End If
                                Case "tremol"
                                    If imagetricImage = "x" Then
                                        ReportFormatter.ShowNotice()
                                        sText = ""
                                        If ReportHelpers.ColumnCounts(intLoop) > 0 Then
                                            For intCol As Short = 1 To ReportHelpers.ColumnCounts(intLoop)
                                                If Not (Trim(ReportHelpers.Suffixes(intLoop, intCol)) = "") Then sText = sText & Trim(ReportHelpers.Suffixes(intLoop, intCol)) & ""
                                            Next intCol
                                        End If
                                        If sText = "" Then sText = ""
                                        If Not (sText = "") Then
                                            sText = Mid(sText, 2)
                                            If Right(sText, 1) = "" Then sText = Left(sText, Len(sText) - 1)
                                            If InStr(sText, "", CompareMethod.Binary) > 0 Then sText = Left(sText, InStrRev(sText, "", -1, CompareMethod.Binary) - 1) & "" & Mid(sText, InStrRev(sText, "", -1, CompareMethod.Binary) + 1)
                                            sText = Replace(sText, "", "", 1, -1, CompareMethod.Binary)
                                        End If
                                        Call ReportHelpers.ProcessInputText(sText, StaticTables.WriteDraftOnDoc)
                                    End If
                                Case "crocid"
                                    If imagecroceImage = "x" Then
                                        ReportFormatter.ShowNotice()
                                        Call ReportHelpers.ProcessInputText(ReportHelpers.CrocidoliteTexts(intLoop), StaticTables.WriteDraftOnDoc)
                                    End If
                                Case "antho"
                                    If imageanthoImage = "x" Then
                                        ReportFormatter.ShowNotice()
                                        Call ReportHelpers.ProcessInputText(ReportHelpers.AnthophylliteTexts(intLoop), StaticTables.WriteDraftOnDoc)
                                    End If
                                Case "fibrous"
                                    If imagefibrousImage = "x" Then
                                        ReportFormatter.ShowNotice()
                                        Call ReportHelpers.ProcessInputText(ReportHelpers.FibrousTexts(intLoop), StaticTables.WriteDraftOnDoc)
                                    End If
                                Case "cement prod"
                                    If imagecementImage = "x" Then
                                        ReportFormatter.ShowNotice()
                                        Call ReportHelpers.ProcessInputText(ReportHelpers.CementTexts(intLoop), StaticTables.WriteDraftOnDoc)
                                    End If
                                Case "decking"
                                    If imageinsulatImage = "x" Then
                                        ReportFormatter.ShowNotice()
                                        Call ReportHelpers.ProcessInputText(Replace(ReportHelpers.DeckingTexts(intLoop), "", "", 1, -1, CompareMethod.Binary), StaticTables.WriteDraftOnDoc)
                                    End If
                                Case "mortar"
                                    If imagemortarsImage = "x" Then
                                        ReportFormatter.ShowNotice()
                                        Call ReportHelpers.ProcessInputText(Replace(ReportHelpers.MortarTexts(intLoop), "", "", 1, -1, CompareMethod.Binary), StaticTables.WriteDraftOnDoc)
                                    End If
                                Case "ideal"
                                    If imageidealformImage = "x" Then
                                        ReportFormatter.ShowNotice()
                                        sText = JoinPhotoIdsAlt(ReportHelpers.Keys(intLoop))
                                        Call ReportHelpers.ProcessInputText(sText, StaticTables.WriteDraftOnDoc)
                                    End If
                                Case "sadbead"
                                    If imagesadbeadImage = "x" Then
                                        ReportFormatter.ShowNotice()
                                        Call ReportHelpers.ProcessInputText(Replace(ReportHelpers.SadBeadTexts(intLoop), "", "", 1, -1, CompareMethod.Binary), StaticTables.WriteDraftOnDoc)
                                    End If
                                Case "textured"
                                    If imagebitumenImage = "x" Then
                                        ReportFormatter.ShowNotice()
                                        sText = ""
                                        If StaticTables.TextSlotsBU(intLoop + 1) >= 0 Then
                                            s = StaticTables.TextSlotsBW(StaticTables.TextSlotsBU(intLoop + 1) + 1)
                                            If Not (s = "") Then
                                                ' remove crud from image descriptions
                                                Do
                                                    w = InStr(1, s, "[" & Chr(13) & vbTab & "*1" & vbTab & Chr(13), CompareMethod.Binary)
                                                    If w < 1 Then Exit Do
                                                    s2 = ""
                                                    If w > 1 Then s2 &= Left(s, w - 1)
                                                    s2 &= vbTab & Chr(13)
                                                    If w < Len(s) - 2 Then s2 &= Mid(s, w + 2)
                                                    s = s2
                                                Loop
                                                Do
                                                    w = InStr(1, s, "[" & Chr(13) & vbTab & "-" & vbTab & Chr(13), CompareMethod.Binary)
                                                    If w < 1 Then Exit Do
                                                    s2 = ""
                                                    If w > 1 Then s2 &= Left(s, w - 1)
                                                    s2 &= vbTab & Chr(13)
                                                    If w < Len(s) - 1 Then s2 &= Mid(s, w + 1)
                                                    s = s2
                                                Loop
                                            End If
                                            If Not (s = "") Then sText &= s
                                        End If

                                        If Not (Trim(StaticTables.TextSlotsBT(intLoop + 1)) = "") Then
                                            If Not (sText = "") Then sText &= (" " & Chr(13))
                                            sText &= StaticTables.TextSlotsBT(intLoop + 1)
                                        End If

                                        Call ReportHelpers.ProcessInputText(Replace(sText, "[" & Chr(13), "[" & Chr(13) & Chr(13), 1, -1, CompareMethod.Binary), StaticTables.WriteDraftOnDoc)
                                    End If
                            End Select
                        Loop
                    End If
                Next intLoop

                If clientACNum = "REG34" Then
                    ReportFormatter.ShowNotice()
                    Call ReportHelpers.ProcessInputText("<end:LUDWIG>", StaticTables.WriteDraftOnDoc)
                End If

                LKE("<end:QREPORTLINES>")
                LKE("<end:QREPORTS>")
                If clientClientGroup = "" Then
                    LKE("<end:ReportJobs>")
                    LKE("<end:Branches>")
                End If
                If Not (clientClientGroup = "") Then
                    LKE("<if:ReportJobs><NOT NULL><where:ReportJobs.LabNumber=='" & clientClientGroup & "'>")
                End If
                DiagnosticLog.WaitSeconds(StaticTables.FloatTable(33))
                LKE("<start:QREPORTS>")
                DiagnosticLog.WaitSeconds(StaticTables.FloatTable(34))
                LKE("<end:QREPORTS>")
                LKE("<end:ClientACNum2>")
                If StaticTables.ShortSlotsA(11) = 1 Or ReportHelpers.GroupCount > 50 Then
                    LKE("<end if:JobNum>")
                End If
            Else
                If Not (Trim(clientACNum) = "") Then
                    If Not (Trim(clientACNum) = "") Then
                        Call ReportHelpers.ProcessInputText(Trim(clientACNum), StaticTables.WriteDraftOnDoc)
                        Call ReportHelpers.ProcessInputText("", StaticTables.WriteDraftOnDoc)
                    End If
                End If
            End If
        End Sub
    End Module
End Namespace

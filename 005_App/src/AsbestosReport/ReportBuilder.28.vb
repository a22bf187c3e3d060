Imports ZalroRel
Imports AsbestosReportTools
Imports App.ReportFiles
Imports App.Dialogs

Namespace AsbestosReport
Partial Module ReportBuilder

#Region "PSA"

    ''' <summary>
    ''' o is ByRef, so the normalised comment text written back into o(8) is visible to the caller
    ''' after this returns.
    ''' </summary>
    Public Sub BuildReport6(ByRef o() As String, ByRef v As Boolean)

        Dim bOK, OpeningTag As Boolean
        Dim Ratio, nTotal As Double
        Dim PhotoTotal As Short
        Dim Dif As Double
        Dim Photo, nPhotos As Short
        Dim Misc As Short

        Dim Comment As String = ""
        Dim Units As String = ""
        Dim PhotoNo As Short
        Dim TDesc, TMeasurement As String
        Dim PhotoReference As String
        Dim SketchNo As String
        Dim Description, OtherId, Location, Cmts, Comments As String
        Dim Asb, Sca, Gls As String
        Dim asbestos_ratio, scale_ratio, glass_ratio As Double
        Dim Total_ratio As Double
        Dim Field As String

        Description = o(2)
        Location = o(3)
        PhotoReference = o(4)
        OtherId = o(5)
        SketchNo = o(7)

        Dim Area, LMnt As String
        Dim TxtLine As String
        Dim CmtsDone As Boolean

        ' PhotoNo defaults to 10 and takes the parsed number only when it lies from 4 to 15: a
        ' result of 7 gives 7, while 3 or 20 gives 10.
        If PhotoReference = "" Then
            PhotoNo = 10
        Else
            If ReportHelpers.ParseLeadingNumber(PhotoReference) < 4 Or ReportHelpers.ParseLeadingNumber(PhotoReference) > 15 Then
                PhotoNo = 10
            Else
                PhotoNo = CShort(ReportHelpers.ParseLeadingNumber(PhotoReference))
            End If
        End If

        ' A blank location and an out-of-range number (below 0 or above 12) each select their own
        ' pair of fixed strings. Otherwise Area and LMnt both become the number, with Trim
        ' removing the leading space that Str adds to non-negative values.
        If Trim(Location) = "" Then
            Area = StringTable.StringTable.GetString(555128)
            LMnt = StringTable.StringTable.GetString(555134)
        Else
            If ReportHelpers.ParseLeadingNumber(Location) < 0 Or ReportHelpers.ParseLeadingNumber(Location) > 12 Then
                Area = StringTable.StringTable.GetString(555140)
                LMnt = StringTable.StringTable.GetString(555146)
            Else
                Area = Trim(Str(ReportHelpers.ParseLeadingNumber(Location)))
                LMnt = Trim(Str(ReportHelpers.ParseLeadingNumber(Location)))
            End If
        End If

        ' The fixed total that the three shares below must add up to.
        Total_ratio = 16.3

        ' CmtsDone stays True only when o(8) is empty; in that case the comment codes are rebuilt
        ' further down instead of using the caller's text.
        CmtsDone = True
        If o(8) <> "" Then
            CmtsDone = False
            o(8) = Replace(o(8), StringTable.StringTable.GetString(555152), StringTable.StringTable.GetString(555158))
            ' The Replace is repeated until InStr finds no remaining occurrence of the checked
            ' text.
            Do
                o(8) = Replace(o(8), StringTable.StringTable.GetString(555164), StringTable.StringTable.GetString(555172))
                If InStr(o(8), StringTable.StringTable.GetString(555178)) = 0 Then Exit Do
            Loop
            ' At most one leading character is stripped, and a closing character is appended only
            ' if the text does not already end with it.
            If Left(o(8), 1) = StringTable.StringTable.GetString(555186) Then o(8) = Mid(o(8), 2)
            If Right(o(8), 1) <> StringTable.StringTable.GetString(555192) Then o(8) = o(8) & StringTable.StringTable.GetString(555198)
        End If
        Cmts = o(8)

        ' o(6) is wrapped in parentheses, so it is passed as a copy and ReadToken cannot change
        ' the caller's element even through a ByRef parameter.
        Asb = ReportGeneration.ReportBuilder.ReadToken((o(6)), 1, StringTable.StringTable.GetString(555204), Cmts)
        Sca = ReportGeneration.ReportBuilder.ReadToken((o(6)), 2, StringTable.StringTable.GetString(555210), Cmts)
        Gls = ReportGeneration.ReportBuilder.ReadToken((o(6)), 3, StringTable.StringTable.GetString(555216), Cmts)

        ' With no caller comments, Cmts becomes a prefix followed by up to five codes, appended in
        ' this fixed order, one for each substring found. If none matches, a single default code
        ' is used.
        If CmtsDone Then
            Comments = ""
            Cmts = StringTable.StringTable.GetString(555222) & Cmts
            If InStr(Cmts, StringTable.StringTable.GetString(555228)) > 0 Then Comments = Comments & StringTable.StringTable.GetString(555238)
            If InStr(Cmts, StringTable.StringTable.GetString(555246)) > 0 Then Comments = Comments & StringTable.StringTable.GetString(555256)
            If InStr(Cmts, StringTable.StringTable.GetString(555264)) > 0 Then Comments = Comments & StringTable.StringTable.GetString(555274)
            If InStr(Cmts, StringTable.StringTable.GetString(555282)) > 0 Then Comments = Comments & StringTable.StringTable.GetString(555292)
            If InStr(Cmts, StringTable.StringTable.GetString(555300)) > 0 Then Comments = Comments & StringTable.StringTable.GetString(555310)
            Cmts = Comments
            If Cmts = "" Then Cmts = StringTable.StringTable.GetString(555318)
        End If

        ' Photo, Ratio and Misc act here as weights 2, 1 and 5. Dif sums the weights of the tokens
        ' present, so all three present gives 8 and asbestos plus glass gives 7.
        Photo = 2 : Ratio = 1 : Misc = 5
        Dif = 0
        If Asb <> StringTable.StringTable.GetString(555334) Then Dif = Dif + Photo
        If Sca <> StringTable.StringTable.GetString(555340) Then Dif = Dif + Ratio
        If Gls <> StringTable.StringTable.GetString(555346) Then Dif = Dif + Misc

        asbestos_ratio = 0 : scale_ratio = 0 : glass_ratio = 0
        ' Each present token gets Total_ratio / Dif * weight, rounded through Format. With all
        ' three present, the raw shares are 4.075, 2.0375 and 10.1875.
        If Asb <> StringTable.StringTable.GetString(555352) Then asbestos_ratio = CDbl(Format(Total_ratio / Dif * Photo, StringTable.StringTable.GetString(555358)))
        If Sca <> StringTable.StringTable.GetString(555368) Then scale_ratio = CDbl(Format(Total_ratio / Dif * Ratio, StringTable.StringTable.GetString(555374)))
        If Gls <> StringTable.StringTable.GetString(555384) Then glass_ratio = CDbl(Format(Total_ratio / Dif * Misc, StringTable.StringTable.GetString(555390)))

        ' nTotal becomes whatever Format rounding lost or gained against 16.3.
        nTotal = asbestos_ratio + scale_ratio + glass_ratio
        nTotal = CDbl(Format(Total_ratio - nTotal, StringTable.StringTable.GetString(555400)))

        If nTotal <> 0 Then
            ' That remainder goes only to the first positive share, checked in the order asbestos,
            ' scale, glass. Zeroing nTotal stops a second share from also taking it, so the shares
            ' sum back to 16.3.
            If nTotal <> 0 And asbestos_ratio > 0 Then asbestos_ratio = asbestos_ratio + nTotal : nTotal = 0
            If nTotal <> 0 And scale_ratio > 0 Then scale_ratio = scale_ratio + nTotal : nTotal = 0
            If nTotal <> 0 And glass_ratio > 0 Then glass_ratio = glass_ratio + nTotal : nTotal = 0
        End If

        ' Photo is reused as the loop index, which is only possible because the weight was already
        ' consumed above. bOK is always True, so nPhotos ends equal to nAnalVals, or 0 when that
        ' is below 1.
        For Photo = 1 To ReportHelpers.nAnalVals
            bOK = True
            If bOK = True Then nPhotos = nPhotos + 1
        Next Photo

        ' With no analysis values and a sketch number other than the compared string, only the
        ' sketch text and one fixed item are processed, and only if the sketch number is not
        ' blank.
        If nPhotos < 1 And SketchNo <> StringTable.StringTable.GetString(555410) Then
            If Trim(SketchNo) <> "" Then
                ReportHelpers.ProcessInputText(SketchNo, v)
                ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(555416), v)
            End If
        Else
            ' In this case nPhotos is forced to 1 and SketchNo is replaced, so the count line
            ' below shows 2.
            If nPhotos < 1 And SketchNo = StringTable.StringTable.GetString(555422) Then
                nPhotos = 1
                SketchNo = StringTable.StringTable.GetString(555428)
            End If
            If Trim(Description) <> "" Then ReportGeneration.ReportBuilder.SplitAndProcessEntries(Description, "", v)
            ' PhotoTotal counts the tokens present, from 0 to 3; it is printed together with
            ' nPhotos, which has been raised by one.
            PhotoTotal = 0
            If Asb <> StringTable.StringTable.GetString(555442) Then PhotoTotal = PhotoTotal + 1
            If Sca <> StringTable.StringTable.GetString(555448) Then PhotoTotal = PhotoTotal + 1
            If Gls <> StringTable.StringTable.GetString(555454) Then PhotoTotal = PhotoTotal + 1
            nPhotos = nPhotos + 1
            TxtLine = StringTable.StringTable.GetString(555460) & Str((PhotoTotal)) & StringTable.StringTable.GetString(555524) & Str(nPhotos) & StringTable.StringTable.GetString(555550)
            General.LKE(TxtLine)
            General.LKE(StringTable.StringTable.GetString(555556))

            If Comment <> "" Then
                General.LKE(StringTable.StringTable.GetString(555596) & Str(PhotoNo) & StringTable.StringTable.GetString(555642) & Comment & StringTable.StringTable.GetString(555666))
            Else
                General.LKE(StringTable.StringTable.GetString(555674) & Str(PhotoNo) & StringTable.StringTable.GetString(555720))
            End If

            General.LKE(StringTable.StringTable.GetString(555728) & Area & StringTable.StringTable.GetString(555784) & LMnt & StringTable.StringTable.GetString(555816))
            General.LKE(StringTable.StringTable.GetString(555912))
            General.LKE(StringTable.StringTable.GetString(555986))
            General.LKE(StringTable.StringTable.GetString(556056))
            General.LKE(StringTable.StringTable.GetString(556084))
            General.LKE(StringTable.StringTable.GetString(556120))
            General.LKE(StringTable.StringTable.GetString(556140))
            General.LKE(StringTable.StringTable.GetString(556170))

            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(556206), v)

            ' OpeningTag marks the first entry written, so ShowNotice runs between entries and
            ' never before the first. nTotal is reused as a 1-based field index into Cmts.
            OpeningTag = True : nTotal = 0

            Do
                nTotal = nTotal + 1
                ' Fields are read until GetField returns an empty string, so an empty field stops
                ' the walk even if later fields exist. Each matching code prints its share,
                ' provided that token is present.
                Field = General.GetField(Cmts, nTotal)
                If Field = "" Then Exit Do

                Select Case Field

                    Case StringTable.StringTable.GetString(556224)
                        If Asb <> StringTable.StringTable.GetString(556230) Then
                            If OpeningTag = False Then ReportFormatter.ShowNotice()
                            OpeningTag = False
                            General.LKE(StringTable.StringTable.GetString(556236) & CStr(asbestos_ratio) & StringTable.StringTable.GetString(556304) & Units & StringTable.StringTable.GetString(556358))
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1020), v)
                        End If

                    Case StringTable.StringTable.GetString(556366)
                        If Sca <> StringTable.StringTable.GetString(556372) Then
                            If OpeningTag = False Then ReportFormatter.ShowNotice()
                            OpeningTag = False
                            General.LKE(StringTable.StringTable.GetString(556378) & CStr(scale_ratio) & StringTable.StringTable.GetString(556446) & Units & StringTable.StringTable.GetString(556500))
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1021), v)
                        End If

                    Case StringTable.StringTable.GetString(556508)
                        If Gls <> StringTable.StringTable.GetString(556514) Then
                            If OpeningTag = False Then ReportFormatter.ShowNotice()
                            OpeningTag = False
                            General.LKE(StringTable.StringTable.GetString(556520) & CStr(glass_ratio) & StringTable.StringTable.GetString(556588) & Units & StringTable.StringTable.GetString(556642))
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1022), v)
                        End If

                End Select

            Loop

            ' For every analysis value, the Cmts codes are walked again. Each matching code
            ' processes a field from that entry of Anl: field 2, the trimmed field 4, or field 3
            ' with a replacement applied.
            For Photo = 1 To ReportHelpers.nAnalVals
                bOK = True
                If bOK = True Then
                    nTotal = 0
                    Do
                        nTotal = nTotal + 1
                        Field = General.GetField(Cmts, nTotal)
                        If Field = "" Then Exit Do

                        Select Case Field
                            Case StringTable.StringTable.GetString(556650)
                                If Asb <> StringTable.StringTable.GetString(556656) Then
                                    ReportFormatter.ShowNotice()
                                    TDesc = General.GetField(ReportHelpers.Anl(Photo), 2)
                                    ReportHelpers.ProcessInputText(TDesc, v)
                                End If
                            Case StringTable.StringTable.GetString(556662)
                                If Sca <> StringTable.StringTable.GetString(556668) Then
                                    ReportFormatter.ShowNotice()
                                    TMeasurement = General.GetField(ReportHelpers.Anl(Photo), 4)
                                    TDesc = Trim(TMeasurement)
                                    ReportHelpers.ProcessInputText(TDesc, v)
                                End If
                            Case StringTable.StringTable.GetString(556674)
                                If Gls <> StringTable.StringTable.GetString(556680) Then
                                    ReportFormatter.ShowNotice()
                                    TMeasurement = General.GetField(ReportHelpers.Anl(Photo), 3)
                                    TMeasurement = Replace(TMeasurement, StringTable.StringTable.GetString(556686), StringTable.StringTable.GetString(556694))
                                    ReportHelpers.ProcessInputText(TMeasurement, v)
                                End If
                        End Select
                    Loop
                End If
            Next Photo

            ' An extra notice and display-name item follow the per-analysis output only when
            ' SketchNo equals this compared string.
            If SketchNo = StringTable.StringTable.GetString(556702) Then
                ReportFormatter.ShowNotice()
                ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(666), v)
            End If
            General.LKE(StringTable.StringTable.GetString(556716))
            General.LKE(StringTable.StringTable.GetString(556752))
            General.LKE(StringTable.StringTable.GetString(556788))
            ' The other-id line is written only when o(5) is non-empty, between the fixed closing
            ' lines.
            If OtherId <> "" Then General.LKE(StringTable.StringTable.GetString(556858) & OtherId & StringTable.StringTable.GetString(556900))
            General.LKE(StringTable.StringTable.GetString(556920))
            General.LKE(StringTable.StringTable.GetString(556954))
        End If

    End Sub

#End Region

End Module
End Namespace

' Turns the raw stage-area, total-area and two part-count inputs into display values, then writes
' a fixed sequence of report sections in one pass. Assembled lines go to ZalroRel.General.LKE,
' while section headings and free text are sent with LastCount to ReportHelpers.ProcessInputText,
' and ShowNotice follows most sections. The section text is read from shared fields on
' ReportHelpers, StaticTables and MessageBuilder, so these must be filled before the call. Once
' normalised, a non-empty Part1k decides whether the extra Part1 lines are written after each
' section.
Namespace App.ReportFiles
    Partial Module ReportFormatter

        ''' <summary>
        ''' Part1k and Part2k are passed ByRef and are overwritten with their formatted text, so the
        ''' caller sees the rewritten values after the call, not the numbers it passed in.
        ''' </summary>
        Public Sub WriteReportSections(ByRef Stage_Area As String, ByRef Total_area As String, ByRef Part1k As String, ByRef Part2k As String, ByRef Siteaccess As String, ByRef LastCount As Boolean)
            Dim sec_area As Integer
            Dim Part2Count As Integer
            Dim Part1Count As Integer
            Dim areaText As String
            Dim ppvc As String
            Dim Area_Remaining As String
            ' The same table string is inserted into every Part1, Part2 and remaining-area line
            ' below.
            Dim lt As String = StringTable.StringTable.GetString(271356)

            ' Blank, non-numeric or out-of-range input falls back to 10. For example, "abc" gives
            ' Val 0, which is below 8, so the result is 10, while "9.6" is in range and CInt
            ' rounds it to 10.
            If Stage_Area = "" Then 'Checks for no input
                sec_area = 10
            Else
                If Val(Stage_Area) < 8 Or Val(Stage_Area) > 12 Then 'Checks values entered are within correct range
                    sec_area = 10
                Else
                    sec_area = CInt(Val(Stage_Area))
                End If
            End If

            ' If the input is blank or outside 0 to 12, table strings are used instead of a
            ' number. A valid value such as "5" becomes "5", because Trim strips the leading space
            ' that Str adds to non-negative numbers.
            If Trim(Total_area) = "" Then 'Checks for no input
                ppvc = StringTable.StringTable.GetString(271372)
                areaText = StringTable.StringTable.GetString(271378)
            Else
                If Val(Total_area) < 0 Or Val(Total_area) > 12 Then 'Checks values entered are within correct range
                    ppvc = StringTable.StringTable.GetString(271384)
                    areaText = StringTable.StringTable.GetString(271390)
                Else
                    ppvc = Trim(Str(Val(Total_area)))
                    areaText = Trim(Str(Val(Total_area)))
                End If
            End If

            ' The count is reset to 0 first so that a failed conversion leaves 0. For example, "x"
            ' makes CDbl throw, Resume Next skips the assignment, and Part1k then becomes "". With
            ' "3.7", CInt gives 4, so Part1k becomes "4" followed by the table suffix.
            Part1Count = 0
            On Error Resume Next
            Part1Count = CInt(CDbl(Part1k))
            On Error GoTo 0

            ' From here on, an empty Part1k means no Part1 lines are written; every later Part1
            ' check tests this string rather than the count.
            If Part1Count <= 0 Then
                Part1k = ""
            Else
                Part1k = Part1Count & StringTable.StringTable.GetString(271396)
            End If

            Part2Count = 0
            On Error Resume Next
            Part2Count = CInt(CDbl(Part2k))
            On Error GoTo 0

            ' Unlike Part1k, Part2k is never left empty: a zero or unparseable count is replaced
            ' with a table string.
            If Part2Count <= 0 Then
                Part2k = StringTable.StringTable.GetString(271406)
            Else
                Part2k = Part2Count & StringTable.StringTable.GetString(271418)
            End If

            ' This is computed as a Double and concatenated as text. With Part1Count 4 and
            ' Part2Count 3 the result is 9.5, and with counts of 10 and 8 it is -1.5.
            Area_Remaining = (16.5 - Part2Count - Part1Count) & StringTable.StringTable.GetString(271428)

            Dim DetailLine As String
            Dim Address As String

            If Part1k <> "" Then
                ZalroRel.General.LKE(StringTable.StringTable.GetString(271438))
            Else
                ZalroRel.General.LKE(StringTable.StringTable.GetString(271530))
            End If

            ZalroRel.General.LKE(StringTable.StringTable.GetString(271622))

            ' Str puts a leading space before the number, so sec_area 10 is inserted as " 10".
            ZalroRel.General.LKE(StringTable.StringTable.GetString(271662) & Str(sec_area) & StringTable.StringTable.GetString(271708))

            ZalroRel.General.LKE(StringTable.StringTable.GetString(271716) & ppvc & StringTable.StringTable.GetString(271772) & areaText & StringTable.StringTable.GetString(271804))

            ZalroRel.General.LKE(StringTable.StringTable.GetString(271900))

            ZalroRel.General.LKE(StringTable.StringTable.GetString(271974))

            AsbestosReportTools.ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(271994), LastCount)

            ' Every later section follows the same order: a Part1 line only when Part1k is set,
            ' then a heading from MessageBuilder, then the section body, each followed by
            ' ShowNotice.
            If Part1k <> "" Then
                ZalroRel.General.LKE(StringTable.StringTable.GetString(272012) & Part1k & StringTable.StringTable.GetString(272080) & lt & StringTable.StringTable.GetString(272128))
                ShowNotice()
            End If

            ZalroRel.General.LKE(StringTable.StringTable.GetString(272136) & Part2k & StringTable.StringTable.GetString(272204) & lt & StringTable.StringTable.GetString(272252))

            AsbestosReportTools.ReportHelpers.ProcessInputText(App.Dialogs.MessageBuilder.GetDisplayName(280), LastCount)
            ShowNotice()

            ZalroRel.General.LKE(StringTable.StringTable.GetString(272260) & Area_Remaining & StringTable.StringTable.GetString(272328) & lt & StringTable.StringTable.GetString(272376))

            AsbestosReportTools.ReportHelpers.ProcessInputText(AsbestosReportTools.ReportHelpers.IntroductionText, LastCount)
            ShowNotice()

            If Part1k <> "" Then
                ZalroRel.General.LKE(StringTable.StringTable.GetString(272384) & Part1k & StringTable.StringTable.GetString(272452) & lt & StringTable.StringTable.GetString(272500))
                ShowNotice()
            End If

            AsbestosReportTools.ReportHelpers.ProcessInputText(App.Dialogs.MessageBuilder.GetDisplayName(283), LastCount)
            ShowNotice()

            AsbestosReportTools.ReportHelpers.ProcessInputText(Trim(AsbestosReportTools.ReportHelpers.ScopeText), LastCount)
            ShowNotice()

            If Part1k <> "" Then
                ZalroRel.General.LKE(StringTable.StringTable.GetString(272508) & Part1k & StringTable.StringTable.GetString(272576) & lt & StringTable.StringTable.GetString(272624))
                ShowNotice()
            End If

            AsbestosReportTools.ReportHelpers.ProcessInputText(App.Dialogs.MessageBuilder.ResolveStatusText("285"), LastCount)
            ShowNotice()

            Address = ""
            If Trim(AsbestosReportTools.ReportHelpers.AddressPrefix) <> "" Then
                Address = Address & Trim(AsbestosReportTools.ReportHelpers.AddressPrefix) & StringTable.StringTable.GetString(272632)
            End If
            Address = Address & Trim(AsbestosReportTools.ReportHelpers.AddressLine1) & StringTable.StringTable.GetString(272640) & Trim(AsbestosReportTools.ReportHelpers.AddressLine2) & StringTable.StringTable.GetString(272646) & Trim(AsbestosReportTools.ReportHelpers.AddressLine3) & StringTable.StringTable.GetString(272652)
            Address = Address & Trim(AsbestosReportTools.ReportHelpers.AddressLine4) & StringTable.StringTable.GetString(272660)
            Address &= Trim(AsbestosReportTools.ReportHelpers.AddressLine5)
            AsbestosReportTools.ReportHelpers.ProcessInputText(Address, LastCount)
            ShowNotice()

            If Part1k <> "" Then
                ZalroRel.General.LKE(StringTable.StringTable.GetString(272668) & Part1k & StringTable.StringTable.GetString(272736) & lt & StringTable.StringTable.GetString(272784))
                ShowNotice()
            End If

            AsbestosReportTools.ReportHelpers.ProcessInputText(App.Dialogs.MessageBuilder.GetDisplayName(284), LastCount)
            ShowNotice()

            AsbestosReportTools.ReportHelpers.ProcessInputText(Trim(AsbestosReportTools.ReportHelpers.SiteDescription), LastCount)
            ShowNotice()

            If Part1k <> "" Then
                ZalroRel.General.LKE(StringTable.StringTable.GetString(272792) & Part1k & StringTable.StringTable.GetString(272860) & lt & StringTable.StringTable.GetString(272908))
                ShowNotice()
            End If

            AsbestosReportTools.ReportHelpers.ProcessInputText(App.Dialogs.MessageBuilder.GetDisplayName(286), LastCount)
            ShowNotice()

            ' The three detail texts are joined without trimming. The labelled TextValueHJ part is
            ' added only when it is non-blank after trimming.
            DetailLine = AsbestosReportTools.ReportHelpers.DetailText1 & StringTable.StringTable.GetString(272916) & AsbestosReportTools.ReportHelpers.DetailText2 & StringTable.StringTable.GetString(272924) & AsbestosReportTools.ReportHelpers.DetailText3
            If Trim(LookupTables.StaticTables.TextValueHJ) <> "" Then
                DetailLine = DetailLine & StringTable.StringTable.GetString(272932) & App.Dialogs.MessageBuilder.GetDisplayName(288) & StringTable.StringTable.GetString(272940) & Trim(LookupTables.StaticTables.TextValueHJ)
            End If
            AsbestosReportTools.ReportHelpers.ProcessInputText(DetailLine, LastCount)
            ShowNotice()

            If Part1k <> "" Then
                ZalroRel.General.LKE(StringTable.StringTable.GetString(272946) & Part1k & StringTable.StringTable.GetString(273014) & lt & StringTable.StringTable.GetString(273062))
                ShowNotice()
            End If

            AsbestosReportTools.ReportHelpers.ProcessInputText(App.Dialogs.MessageBuilder.GetDisplayName(281), LastCount)
            ShowNotice()

            AsbestosReportTools.ReportHelpers.ProcessInputText(AsbestosReportTools.ReportHelpers.WorksText, LastCount)
            ShowNotice()

            If Part1k <> "" Then
                ZalroRel.General.LKE(StringTable.StringTable.GetString(273070) & Part1k & StringTable.StringTable.GetString(273138) & lt & StringTable.StringTable.GetString(273186))
                ShowNotice()
            End If

            AsbestosReportTools.ReportHelpers.ProcessInputText(App.Dialogs.MessageBuilder.GetDisplayName(282), LastCount)
            ShowNotice()

            ' Unlike earlier sections, no ShowNotice follows the conclusion directly. It comes
            ' only inside the site-access block below.
            AsbestosReportTools.ReportHelpers.ProcessInputText(AsbestosReportTools.ReportHelpers.ConclusionText, LastCount)

            ' When Siteaccess equals this table string, the whole closing section is skipped,
            ' including its heading.
            If Siteaccess <> StringTable.StringTable.GetString(273194) Then
                ShowNotice()
                ' When Part1k is set, ShowNotice is called a second time here, and no Part1 line
                ' is written in this spot.
                If Part1k <> "" Then
                    ShowNotice()
                End If

                AsbestosReportTools.ReportHelpers.ProcessInputText(App.Dialogs.MessageBuilder.GetDisplayName(287), LastCount)
                ShowNotice()

                ' If Siteaccess equals this second table string, the body is
                ' StaticTables.TextValueHL. Any other value reuses DetailLine: after BuildStamp is
                ' called with it, whatever DetailLine holds is written.
                If Siteaccess = StringTable.StringTable.GetString(273200) Then
                    AsbestosReportTools.ReportHelpers.ProcessInputText(LookupTables.StaticTables.TextValueHL, LastCount)
                Else
                    App.Dialogs.MessageBuilder.BuildStamp(DetailLine)
                    AsbestosReportTools.ReportHelpers.ProcessInputText(DetailLine, LastCount)
                End If
            End If

            ' FloatTable entries 1 and 2 are passed to WaitSeconds before the last fixed lines, so
            ' these calls run between the report body and the closing output.
            ReportDiagnostics.DiagnosticLog.WaitSeconds(LookupTables.StaticTables.FloatTable(1))
            ZalroRel.General.LKE(StringTable.StringTable.GetString(273206))

            ReportDiagnostics.DiagnosticLog.WaitSeconds(LookupTables.StaticTables.FloatTable(2))
            ZalroRel.General.LKE(StringTable.StringTable.GetString(273234))

            ZalroRel.General.LKE(StringTable.StringTable.GetString(273268))

        End Sub

    End Module
End Namespace

' Writes one report section from a string array of field values, emitting lines through
' General.LKE and ReportHelpers.ProcessInputText, with most fixed text taken from rmLangCat.
' Fields are read by fixed index: 2 is a work type, 3 to 7 are date parts, 8 an optional value, 9
' a six-position flag string, and 10 and 11 switch optional blocks. The Pre2017 field of the
' current investigation plan selects one of two layouts. In one, flag positions decide which
' per-type blocks appear. In the other, four fixed blocks appear. Each block is written through
' WriteSection.
Option Strict Off
Option Explicit On

Imports ZalroRel
Imports StringTable.StringTable
Imports AsbestosReportTools
Imports App.Dialogs
Imports App.Configuration
Imports App.ReportFiles
Imports LookupTables
Imports ReportDiagnostics
Imports RALVORIA.Asbestos.Investigation

Namespace AsbestosReport
Partial Module ReportBuilder

    ''' <summary>
    ''' Name is read at indices 2 through 11, so it needs at least twelve elements; neither
    ''' parameter is reassigned here, and EnglishVersion is only passed on.
    ''' </summary>
    Public Sub WriteReport4(ByRef Name As String(), ByRef EnglishVersion As Boolean)


        Dim From_Day, From_Month, From_Year, C As String
        Dim P1, P2, L As String
        Dim TypeOfWork, I As Short
        Dim Typestr As String
        Dim WorkText, TimeText As String
        Dim To_Month, To_Year, Work_Location, Ltp As String
        Dim Record_Counter, Obs_Index, D, A As Short
        Dim Type_Code As Integer

        C = Name(8)
        P2 = Name(2)

        TimeText = Name(9)
        ' A flag string shorter than six characters is replaced by a catalogue default before the
        ' six-position scans below read it.
        If Len(TimeText) < 6 Then
            TimeText = rmLangCat(521712)
        End If
        If TimeText = rmLangCat(521728) Then
            TimeText = rmLangCat(521744)
        End If

        P1 = rmLangCat(521760)
        L = rmLangCat(521778)

        If P2 = "" Then
            TypeOfWork = 12
        Else
            ' Anything outside 6 to 20 becomes 12, so "25" and non-numeric text (Val gives 0)
            ' yield 12, while "8" stays 8.
            If Val(P2) < 6 Or Val(P2) > 20 Then
                TypeOfWork = 12
            Else
                TypeOfWork = CShort(Val(P2))
            End If
        End If

        From_Day = Name(3)
        ' Obs_Index starts at -1 so that a failed CShort, skipped by Resume Next, fails the range
        ' check and leaves the catalogue default.
        Obs_Index = -1
        On Error Resume Next
        Obs_Index = CShort(From_Day)
        On Error GoTo 0
        ' The default is set before the check, so only the re-stringified number survives: " 07"
        ' becomes "7", while "31" or "abc" give the default.
        From_Day = rmLangCat(521798)
        If Obs_Index >= 0 And Obs_Index <= 30 Then
            From_Day = CStr(Obs_Index)
        End If

        From_Month = Name(4)
        Obs_Index = -1
        On Error Resume Next
        Obs_Index = CShort(From_Month)
        On Error GoTo 0
        From_Month = rmLangCat(521804)
        If Obs_Index >= 1 And Obs_Index <= 30 Then
            From_Month = CStr(Obs_Index)
        End If

        ' The year is replaced only when empty; any other text passes through unchanged.
        From_Year = Name(5)
        If From_Year = "" Then
            From_Year = rmLangCat(521812)
        End If

        To_Month = Name(6)
        Obs_Index = -1
        On Error Resume Next
        Obs_Index = CShort(To_Month)
        On Error GoTo 0
        To_Month = rmLangCat(521838)
        ' Any positive Short is accepted, while "0", text, or a value too large for Short falls
        ' back to the default.
        If Obs_Index > 0 Then
            To_Month = CStr(Obs_Index)
        End If

        To_Year = Name(7)
        Obs_Index = -1
        On Error Resume Next
        Obs_Index = CShort(To_Year)
        On Error GoTo 0
        To_Year = rmLangCat(521846)
        If Obs_Index > 0 Then
            To_Year = CStr(Obs_Index)
        End If

        I = 2

        ' D counts flag positions 1 to 6 that differ from a catalogue character, or is 4 in the
        ' other layout; for example, three differing positions give 3.
        D = 0
        If AsbestosFunctionsHelper.InvestigationPlans(ConfigFileReader.CurrentIndex).Pre2017 = rmLangCat(521856) Then
            For A = 1 To 6
                If Mid(TimeText, A, 1) <> rmLangCat(521862) Then
                    D = D + 1
                End If
            Next
        Else
            D = 4
        End If
        Ltp = rmLangCat(521868)


        General.LKE(rmLangCat(521884) & Str(I) & rmLangCat(521948) & Str(D) & rmLangCat(521974))

        General.LKE(rmLangCat(521980))

        General.LKE(rmLangCat(522020) & Str(TypeOfWork) & rmLangCat(522066))

        If C <> "" Then
            General.LKE(rmLangCat(522074) & C & rmLangCat(522116))
        End If

        ' From_Day is inserted twice; the month and year values go only to WriteSection.
        General.LKE(rmLangCat(522124) & From_Day & rmLangCat(522180) & From_Day & rmLangCat(522212))

        General.LKE(rmLangCat(522308))

        General.LKE(rmLangCat(522382))

        General.LKE(rmLangCat(522402))

        If Name(10) = rmLangCat(522472) Then
            General.LKE(rmLangCat(522478))
            General.LKE(rmLangCat(522514))
        Else
            General.LKE(rmLangCat(522552))
        End If

        ReportHelpers.ProcessInputText(rmLangCat(522588), EnglishVersion)

        General.LKE(rmLangCat(522606))

        General.LKE(rmLangCat(522642))

        ReportHelpers.ProcessInputText(rmLangCat(522672), EnglishVersion)

        General.LKE(rmLangCat(522690) & P1 & rmLangCat(522758) & Ltp & rmLangCat(522806))

        If Name(11) = rmLangCat(522814) Then
            General.LKE(rmLangCat(522820))
            General.LKE(rmLangCat(522862))
            General.LKE(rmLangCat(522890))
        End If

        ReportFormatter.ShowNotice()
        General.LKE(rmLangCat(522918) & L & rmLangCat(522986) & Ltp & rmLangCat(523034))

        General.LKE(rmLangCat(523042))

        ReportHelpers.ProcessInputText(rmLangCat(523078), EnglishVersion)

        ' The text is read right after the preceding ProcessInputText call, gets a catalogue
        ' prefix only when non-empty, and then has one catalogue substring replaced throughout.
        Work_Location = Trim(StaticTables.TextValueG)

        If Work_Location <> "" Then
            Work_Location = rmLangCat(523096) & Work_Location
        End If

        Work_Location = Work_Location.Replace(rmLangCat(523102), rmLangCat(523108))

        Record_Counter = 0
        If AsbestosFunctionsHelper.InvestigationPlans(ConfigFileReader.CurrentIndex).Pre2017 = rmLangCat(523114) Then
            For A = 1 To 6
                If Mid(TimeText, A, 1) <> rmLangCat(523120) Then
                    Record_Counter = Record_Counter + 1
                    ' ShowNotice precedes every block except the first and also follows each
                    ' WriteSection.
                    If Record_Counter > 1 Then ReportFormatter.ShowNotice()
                    ' Display names 521 to 526 follow the flag position, and the position number
                    ' builds the token searched for in Work_Location.
                    Typestr = MessageBuilder.GetDisplayName(520 + A)
                    If InStr(Work_Location, rmLangCat(523126) & CStr(A) & rmLangCat(523132)) > 0 Then
                        WorkText = rmLangCat(523138)
                    Else
                        WorkText = rmLangCat(523144)
                    End If
                    WriteSection(WorkText, From_Month, From_Year, To_Month, To_Year)
                    ReportFormatter.ShowNotice()
                    ReportHelpers.ProcessInputText(Typestr, EnglishVersion)

                End If
            Next
        Else
            For A = 1 To 4
                Record_Counter = Record_Counter + 1
                If Record_Counter > 1 Then ReportFormatter.ShowNotice()
                Typestr = MessageBuilder.GetDisplayName(530 + A)
                Type_Code = A
                ' The loop index is mapped to a type code: 1 to 7, 2 to 1, 3 to 4, 4 to 5, so for
                ' A=3 the search uses code 4 with display name 533.
                Select Case A
                    Case 4
                        Type_Code = 5
                    Case 3
                        Type_Code = 4
                    Case 2
                        Type_Code = 1
                    Case 1
                        Type_Code = 7
                End Select
                If InStr(Work_Location, rmLangCat(523150) &
                                        CStr(Type_Code) & rmLangCat(523156)) > 0 Then
                    WorkText = rmLangCat(523162)
                Else
                    WorkText = rmLangCat(523168)
                End If
                WriteSection(WorkText, From_Month, From_Year, To_Month, To_Year)
                ReportFormatter.ShowNotice()
                ReportHelpers.ProcessInputText(Typestr, EnglishVersion)
            Next

        End If

        General.LKE(rmLangCat(523174))
        General.LKE(rmLangCat(523210))
        General.LKE(rmLangCat(523246))

        ' The closing lines are separated by waits taken from FloatTable entries 5 and 6.
        DiagnosticLog.WaitSeconds(StaticTables.FloatTable(5))
        General.LKE(rmLangCat(523316))
        DiagnosticLog.WaitSeconds(StaticTables.FloatTable(6))

        General.LKE(rmLangCat(523344))
    End Sub

End Module
End Namespace

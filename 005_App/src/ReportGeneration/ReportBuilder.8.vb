' Writes one report page as a grouped table by sending string-table fragments, in a fixed order,
' either to ZalroRel.General.LKE or to ReportHelpers.ProcessInputText with pfileflag passed
' through. The table's shape comes from shared ReportHelpers state: GroupCount, and the 1-based
' Labels, GroupTitles, ColumnCounts and Suffixes arrays. That state must be filled before the
' call. When GroupCount is zero or less, no table fragments are emitted, and only the final
' conditional fragment can appear.
Imports AsbestosReportTools
Imports App.Configuration
Imports App.ReportFiles
Imports ReportDiagnostics
Imports LookupTables

Namespace ReportGeneration
    Partial Module ReportBuilder

        Public Sub BuildReportPage(ByRef Knum0 As String, ByRef Ktab As String, ByRef Knum2 As String, ByRef Knum3 As String, ByRef pfileflag As Boolean)

            Dim Ki, Kj, Kk, Kx As Short
            Dim TLS1txt, TLS2txt As String

            Dim TL1 As String = StringTable.StringTable.GetString(392822)
            Dim TL2 As String = StringTable.StringTable.GetString(392838)
            Dim TL3 As String = StringTable.StringTable.GetString(392856)
            Dim Str1 As String
            ' Xsize stays 10 when Knum2 is empty, not numeric, or outside 8 to 12. For example
            ' "11" gives 11 and "14" gives 10; a fraction such as "9.6" is rounded when stored
            ' into the Short.
            Dim Xsize As Short

            'Init some settings
            If Knum2 = "" Then Xsize = 10 Else If Val(Knum2) < 8 Or Val(Knum2) > 12 Then Xsize = 10 Else Xsize = Val(Knum2)
            ' A blank Knum3 and an out-of-range Knum3 (below 0 or above 6) each pick their own
            ' pair of string-table texts. Only a value from 0 to 6 is written as its number.
            If Trim(Knum3) = "" Then
                TLS1txt = StringTable.StringTable.GetString(392872)
                TLS2txt = StringTable.StringTable.GetString(392878)
            Else
                If Val(Knum3) < 0 Or Val(Knum3) > 6 Then
                    TLS1txt = StringTable.StringTable.GetString(392884)
                    TLS2txt = StringTable.StringTable.GetString(392890)
                Else
                    ' Str puts a leading space before non-negative numbers, so Trim is needed. For
                    ' example "3" becomes "3", not " 3".
                    TLS1txt = Trim(Str(Val(Knum3)))
                    TLS2txt = Trim(Str(Val(Knum3)))
                End If
            End If

            'Start the table
            If ReportHelpers.GroupCount > 0 Then
                ' A non-blank Knum0 is written between two fixed fragments before the table
                ' starts, and a blank one is skipped entirely.
                If Trim(Knum0) <> "" Then
                    Str1 = StringTable.StringTable.GetString(392896)
                    ZalroRel.General.LKE(Str1)
                    ReportHelpers.ProcessInputText(Knum0, pfileflag)

                    Str1 = StringTable.StringTable.GetString(392966)
                    ReportHelpers.ProcessInputText(Str1, pfileflag)
                End If

                ' Kk is one more than the group count, so 3 groups give 4, while Kx is always 2.
                ' Both are joined in through Str, which keeps its leading space.
                Kk = 1 + ReportHelpers.GroupCount
                Kx = 2

                Str1 = StringTable.StringTable.GetString(392974) + Str(Kx) + StringTable.StringTable.GetString(393038) + Str(Kk) + StringTable.StringTable.GetString(393064)
                ZalroRel.General.LKE(Str1)
                Str1 = StringTable.StringTable.GetString(393070)
                ZalroRel.General.LKE(Str1)

                Str1 = StringTable.StringTable.GetString(393110) & Str(Xsize) & StringTable.StringTable.GetString(393156)
                ZalroRel.General.LKE(Str1)

                Str1 = StringTable.StringTable.GetString(393164) + TLS1txt + StringTable.StringTable.GetString(393220) + TLS2txt + StringTable.StringTable.GetString(393252)
                ZalroRel.General.LKE(Str1)

                Str1 = StringTable.StringTable.GetString(393348)
                ZalroRel.General.LKE(Str1)

                Str1 = StringTable.StringTable.GetString(393422)
                ZalroRel.General.LKE(Str1)

                Str1 = StringTable.StringTable.GetString(393442)
                ZalroRel.General.LKE(Str1)

                Str1 = StringTable.StringTable.GetString(393512)
                ReportHelpers.ProcessInputText(Str1, pfileflag)

                Str1 = StringTable.StringTable.GetString(393530)
                ZalroRel.General.LKE(Str1)

                Str1 = StringTable.StringTable.GetString(393566)
                ZalroRel.General.LKE(Str1)

                Str1 = StringTable.StringTable.GetString(393586)
                ZalroRel.General.LKE(Str1)

                Str1 = StringTable.StringTable.GetString(393616)
                ZalroRel.General.LKE(Str1)

                Str1 = StringTable.StringTable.GetString(393652)
                ReportHelpers.ProcessInputText(Str1, pfileflag)

                ' TL1 and TL3 fill this header fragment, and the next header uses TL2 with the
                ' same TL3.
                Str1 = StringTable.StringTable.GetString(393670) & TL1 & StringTable.StringTable.GetString(393738) & TL3 & StringTable.StringTable.GetString(393786)
                ZalroRel.General.LKE(Str1)

                Str1 = StringTable.StringTable.GetString(393794)
                ReportHelpers.ProcessInputText(Str1, pfileflag)
                ' ShowNotice follows each fixed header cell and each group label, and between
                ' groups.
                ReportFormatter.ShowNotice()

                Str1 = StringTable.StringTable.GetString(393810) & TL2 & StringTable.StringTable.GetString(393878) & TL3 & StringTable.StringTable.GetString(393926)
                ZalroRel.General.LKE(Str1)

                Str1 = StringTable.StringTable.GetString(393934)
                ReportHelpers.ProcessInputText(Str1, pfileflag)
                ReportFormatter.ShowNotice()

                ' Groups are walked from 1 to GroupCount. For each one, the label is trimmed
                ' through ConfigFileReader.TrimText and the title with Trim.
                For Ki = 1 To ReportHelpers.GroupCount
                    Str1 = ConfigFileReader.TrimText(ReportHelpers.Labels(Ki))
                    ReportHelpers.ProcessInputText(Str1, pfileflag)
                    ReportFormatter.ShowNotice()

                    Str1 = Trim(ReportHelpers.GroupTitles(Ki))
                    ReportHelpers.ProcessInputText(Str1, pfileflag)

                    ' Column suffixes are written only when Ktab equals this string-table value
                    ' and the group has at least one column.
                    If Ktab = StringTable.StringTable.GetString(393962) Then
                        If ReportHelpers.ColumnCounts(Ki) > 0 Then
                            Str1 = StringTable.StringTable.GetString(393968)
                            ReportHelpers.ProcessInputText(Str1, pfileflag)

                            Str1 = StringTable.StringTable.GetString(393976)
                            ZalroRel.General.LKE(Str1)

                            Str1 = StringTable.StringTable.GetString(394082)
                            ReportHelpers.ProcessInputText(Str1, pfileflag)

                            For Kj = 1 To ReportHelpers.ColumnCounts(Ki)
                                Str1 = StringTable.StringTable.GetString(394106)
                                ReportHelpers.ProcessInputText(Str1, pfileflag)

                                Str1 = Trim(ReportHelpers.Suffixes(Ki, Kj))
                                ReportHelpers.ProcessInputText(Str1, pfileflag)

                                ' The separator goes between suffixes but not after the last one,
                                ' so 3 columns give 2 separators.
                                If Not Kj = ReportHelpers.ColumnCounts(Ki) Then
                                    Str1 = StringTable.StringTable.GetString(394122)
                                    ReportHelpers.ProcessInputText(Str1, pfileflag)
                                End If
                            Next Kj
                        End If
                    End If

                    ' No ShowNotice follows the last group, so the closing fragments come straight
                    ' after it.
                    If Not Ki = ReportHelpers.GroupCount Then ReportFormatter.ShowNotice()
                Next Ki

                Str1 = StringTable.StringTable.GetString(394130)
                ZalroRel.General.LKE(Str1)

                Str1 = StringTable.StringTable.GetString(394166)
                ZalroRel.General.LKE(Str1)

                Str1 = StringTable.StringTable.GetString(394236)
                ZalroRel.General.LKE(Str1)

                ' The pauses between the closing fragments last FloatTable(11) and then
                ' FloatTable(12) seconds.
                DiagnosticLog.WaitSeconds(StaticTables.FloatTable(11))

                Str1 = StringTable.StringTable.GetString(394272)
                ZalroRel.General.LKE(Str1)

                DiagnosticLog.WaitSeconds(StaticTables.FloatTable(12))

                Str1 = StringTable.StringTable.GetString(394300)
                ZalroRel.General.LKE(Str1)
            End If

            ' This check runs whether or not a table was written. Or evaluates both sides, and
            ' either slot 6 equal to 1 or more than 100 groups is enough to add the fragment.
            If StaticTables.ShortSlotsA(6) = 1 Or ReportHelpers.GroupCount > 100 Then
                Str1 = StringTable.StringTable.GetString(394336)
                ZalroRel.General.LKE(Str1)
            End If
        End Sub

    End Module

End Namespace

Imports ZalroRel
Imports App.Configuration
Imports AsbestosReportTools
Imports StringTable.StringTable
Imports App.Dialogs
Imports RALVORIA.Asbestos.Investigation
Imports LookupTables

Namespace AsbestosReport
    Partial Module ReportBuilder

        ''' <summary>
        ''' Reads o(2) through o(10), so o must hold at least eleven elements. In o, index 2 picks
        ''' the layout, 3 to 7 are location and category fields, 8 controls the closing text, 9 is
        ''' height and 10 is area.
        ''' </summary>
        Public Sub BuildReportSection(ByRef o() As String, ByRef v As Boolean)

            Dim w As Double
            ' PCType is reused as scratch for each numeric parse. It is reset to -1 before every
            ' parse, so a failed conversion can be recognised by its range checks.
            Dim PCType As Short
            Dim com As Short
            Dim CurrentCmpt As Short
            Dim ComponentNo As Integer

            Dim Area As String
            Dim S1 As String
            Dim SubLocation As String
            Dim Location As String
            Dim GetComponents As String
            Dim IsAreaShared As String
            Dim StrHeight As String
            Dim StrHeightP As String
            Dim S As String = ""
            Dim comptsx As String
            Dim PCCategory As String
            Dim Line As String

            PCCategory = o(7)
            PCType = -1
            ' CShort throws on non-numeric or out-of-range text, such as "abc" or "40000". Resume
            ' Next skips that failure and leaves PCType at -1.
            On Error Resume Next
            PCType = CShort(PCCategory)
            ' Restores normal error raising so that later failures are not silently skipped.
            On Error GoTo 0
            ' The fallback is set first and replaced only for a value from 0 to 30. For example,
            ' "12" gives "12", while "31" or "abc" gives the fallback.
            PCCategory = GetString(496122)
            If PCType >= 0 And PCType <= 30 Then
                PCCategory = CStr(PCType)
            End If

            Location = o(4)
            PCType = -1
            On Error Resume Next
            PCType = CShort(Location)
            On Error GoTo 0
            ' Location accepts 1 to 30 only, so "0" falls back here even though category would
            ' accept it.
            Location = GetString(496128)
            If PCType >= 1 And PCType <= 30 Then
                Location = CStr(PCType)
            End If

            SubLocation = o(3)
            If SubLocation = "" Then SubLocation = GetString(496136)

            GetComponents = o(5)
            PCType = -1
            On Error Resume Next
            PCType = CShort(GetComponents)
            On Error GoTo 0
            ' Any positive count is kept. Zero, negative or unparsable text keeps the fallback.
            GetComponents = GetString(496162)
            If PCType > 0 Then
                GetComponents = CStr(PCType)
            End If

            IsAreaShared = o(6)
            PCType = -1
            On Error Resume Next
            PCType = CShort(IsAreaShared)
            On Error GoTo 0
            IsAreaShared = GetString(496170)
            If PCType > 0 Then
                IsAreaShared = CStr(PCType)
            End If

            StrHeight = GetString(496180)
            StrHeightP = GetString(496196)
            w = -1

            On Error Resume Next
            If o(9) <> "" Then
                ' Only the leading number of o(9) is used, so text with a trailing unit still
                ' parses.
                w = CDbl(AsbestosReportTools.ReportHelpers.ParseLeadingNumber(o(9)))
            End If
            On Error GoTo 0

            If w > 0.6 And w < 12 Then
                StrHeight = w & GetString(496214)
                StrHeightP = GetString(496224) & w & GetString(496230)
            End If
            If w = -1 Then
                StrHeight = GetString(496240)
                StrHeightP = GetString(496256)
            End If

            Area = ""
            PCType = -1
            On Error Resume Next
            If o(10) <> "" Then
                PCType = CShort(CDbl(AsbestosReportTools.ReportHelpers.ParseLeadingNumber(o(10))))
            End If
            On Error GoTo 0
            If PCType > 5 And PCType < 20 Then
                Area = CStr(PCType)
            End If

            ' Line holds the component markers. Every later branch tests it with InStr for a
            ' marker built from fixed text around a component number.
            Line = Trim(StaticTables.TextValueG)
            If Line <> "" Then
                ' The prefix is added only when there is content, so an empty Line stays empty and
                ' matches no marker.
                Line = GetString(496274) & Line
            End If

            Line = Line.Replace(GetString(496280), GetString(496286))

            General.LKE(GetString(496292) & PCCategory & GetString(496348) & PCCategory & GetString(496380))
            ' The height lines are written unless o(2) equals either of two string-table values.
            If Not (o(2) = GetString(496476) Or o(2) = GetString(496482)) Then
                General.LKE(GetString(496488) & StrHeight & GetString(496542))
                General.LKE(GetString(496586) & StrHeight & GetString(496650) & StrHeightP & GetString(496688))
            End If


            ' A match selects the six-component scheme, with display names 521 to 526. Any other
            ' value falls to the four-component scheme, with display names 531 to 534.
            If AsbestosFunctionsHelper.InvestigationPlans(ConfigFileReader.CurrentIndex).Pre2017 = GetString(496696) Then


                If o(2) = GetString(496702) Then

                    comptsx = ""
                    ' Builds a single list of the fixed texts whose marker appears in Line, with a
                    ' separator only between items. For example, markers for 2 and 5 give text 2,
                    ' then the separator, then text 5. An empty result is still passed on.
                    For com = 1 To 6
                        If com = 1 Then
                            S = GetString(496708)
                        ElseIf com = 2 Then
                            S = GetString(496784)
                        ElseIf com = 3 Then
                            S = GetString(496844)
                        ElseIf com = 4 Then
                            S = GetString(496910)
                        ElseIf com = 5 Then
                            S = GetString(496984)
                        ElseIf com = 6 Then
                            S = GetString(497006)
                        End If
                        ' The marker embeds com directly. For example, com = 3 looks for the
                        ' prefix text, then "3", then the suffix text.
                        If InStr(Line, GetString(497020) & com & GetString(497026)) > 0 Then
                            If comptsx <> "" Then comptsx = comptsx & GetString(497032)
                            comptsx = comptsx & S
                        End If
                    Next
                    ReportHelpers.ProcessInputText(comptsx, v)

                ElseIf o(2) = GetString(497040) Then

                    comptsx = ""
                    For com = 1 To 6
                        S = MessageBuilder.GetDisplayName(520 + com)
                        ' Lower-cases only the first character, so "Wall lining" becomes "wall
                        ' lining". An empty name stays empty.
                        S = LCase(Left(S, 1)) & Mid(S, 2)
                        If InStr(Line, GetString(497046) & com & GetString(497052)) > 0 Then
                            If comptsx <> "" Then comptsx = comptsx & GetString(497058)
                            comptsx = comptsx & S
                        End If
                    Next
                    ReportHelpers.ProcessInputText(comptsx, v)

                ElseIf o(2) = GetString(497066) Then

                    ' Two header lines are written once before the per-component rows.
                    General.LKE(GetString(497072))
                    General.LKE(GetString(497178))
                    ' Rows are written in the order 6, 5, 3, 4, 1, 2. Marker and display name both
                    ' use the mapped com, not CurrentCmpt.
                    For CurrentCmpt = 1 To 6
                        Select Case CurrentCmpt
                            Case 1
                                com = 6
                            Case 2
                                com = 5
                            Case 3
                                com = 3
                            Case 4
                                com = 4
                            Case 5
                                com = 1
                            Case 6
                                com = 2
                        End Select
                        S = MessageBuilder.GetDisplayName(520 + com)
                        ' S1 takes one of two string-table values, depending on whether this
                        ' component's marker appears in Line. S1 is then handed to WriteSection
                        ' with the location fields.
                        If InStr(Line, GetString(497284) & com & GetString(497290)) > 0 Then
                            S1 = GetString(497296)
                        Else
                            S1 = GetString(497302)
                        End If
                        WriteSection(S1, Location, SubLocation, GetComponents, IsAreaShared)
                        If Area <> "" Then
                            General.LKE(GetString(497308) & Area & GetString(497354))
                        End If
                        ReportHelpers.ProcessInputText(GetString(497362), v)
                        ReportHelpers.ProcessInputText(S, v)
                        ' In this reordered table, rows 1 and 3 end with one separator text and
                        ' rows 2, 4 and 5 with another. The last row has none.
                        If CurrentCmpt = 1 Or CurrentCmpt = 3 Then
                            ReportHelpers.ProcessInputText(GetString(497378), v)
                        ElseIf CurrentCmpt < 6 Then
                            ReportHelpers.ProcessInputText(GetString(497394), v)
                        End If
                    Next
                Else
                    ' In the default table, components are written in natural order 1 to 6. A
                    ' separator follows every row except the sixth, and one closing line follows
                    ' the loop.
                    For com = 1 To 6
                        S = MessageBuilder.GetDisplayName(520 + com)
                        If InStr(Line, GetString(497400) & com & GetString(497406)) > 0 Then
                            S1 = GetString(497412)
                        Else
                            S1 = GetString(497418)
                        End If
                        WriteSection(S1, Location, SubLocation, GetComponents, IsAreaShared)
                        If Area <> "" Then
                            General.LKE(GetString(497424) & Area & GetString(497470))
                        End If
                        ReportHelpers.ProcessInputText(GetString(497478), v)
                        ReportHelpers.ProcessInputText(S, v)
                        If com < 6 Then
                            ReportHelpers.ProcessInputText(GetString(497494), v)
                        End If
                    Next
                    General.LKE(GetString(497500))
                End If

            Else


                If o(2) = GetString(497618) Then

                    comptsx = ""
                    ' In the four-component scheme, markers use ComponentNo rather than com. The
                    ' mapping is 1→7, 2→1, 3→4 and 4→5, so com = 1 searches Line for a marker
                    ' holding 7.
                    For com = 1 To 4
                        S = MessageBuilder.GetDisplayName(530 + com)
                        ComponentNo = com
                        Select Case com
                            Case 4
                                ComponentNo = 5
                            Case 3
                                ComponentNo = 4
                            Case 2
                                ComponentNo = 1
                            Case 1
                                ComponentNo = 7
                        End Select
                        If com = 1 Then
                            S = GetString(497624)
                        ElseIf com = 2 Then
                            S = GetString(497690)
                        ElseIf com = 3 Then
                            S = GetString(497766)
                        ElseIf com = 4 Then
                            S = GetString(497862)
                        End If
                        If InStr(Line, GetString(497914) & ComponentNo & GetString(497920)) > 0 Then
                            If comptsx <> "" Then comptsx = comptsx & GetString(497926)
                            comptsx = comptsx & S
                        End If
                    Next
                    ReportHelpers.ProcessInputText(comptsx, v)

                ElseIf o(2) = GetString(497934) Then

                    comptsx = ""
                    For com = 1 To 4
                        S = MessageBuilder.GetDisplayName(530 + com)
                        ComponentNo = com
                        Select Case com
                            Case 4
                                ComponentNo = 5
                            Case 3
                                ComponentNo = 4
                            Case 2
                                ComponentNo = 1
                            Case 1
                                ComponentNo = 7
                        End Select
                        S = LCase(Left(S, 1)) & Mid(S, 2)
                        If InStr(Line, GetString(497940) & ComponentNo & GetString(497946)) > 0 Then
                            If comptsx <> "" Then comptsx = comptsx & GetString(497952)
                            comptsx = comptsx & S
                        End If
                    Next
                    ReportHelpers.ProcessInputText(comptsx, v)

                ElseIf o(2) = GetString(497960) Then

                    General.LKE(GetString(497966))
                    General.LKE(GetString(498072))
                    ' Rows run com 4, 3, 2, 1, so the markers tested are 5, 4, 1, 7 in that order.
                    For CurrentCmpt = 1 To 4
                        Select Case CurrentCmpt
                            Case 1
                                com = 4
                            Case 2
                                com = 3
                            Case 3
                                com = 2
                            Case 4
                                com = 1
                        End Select
                        S = MessageBuilder.GetDisplayName(530 + com)
                        ComponentNo = com
                        Select Case com
                            Case 4
                                ComponentNo = 5
                            Case 3
                                ComponentNo = 4
                            Case 2
                                ComponentNo = 1
                            Case 1
                                ComponentNo = 7
                        End Select
                        If InStr(Line, GetString(498178) & ComponentNo & GetString(498184)) > 0 Then
                            S1 = GetString(498190)
                        Else
                            S1 = GetString(498196)
                        End If
                        WriteSection(S1, Location, SubLocation, GetComponents, IsAreaShared)
                        If Area <> "" Then
                            General.LKE(GetString(498202) & Area & GetString(498248))
                        End If
                        ReportHelpers.ProcessInputText(GetString(498256), v)
                        ReportHelpers.ProcessInputText(S, v)
                        ' Rows 1 and 3 get one separator text and row 2 another. Row 4, the last,
                        ' gets none.
                        If CurrentCmpt = 1 Or CurrentCmpt = 3 Then
                            ReportHelpers.ProcessInputText(GetString(498272), v)
                        ElseIf CurrentCmpt < 4 Then
                            ReportHelpers.ProcessInputText(GetString(498288), v)
                        End If
                    Next
                Else
                    ' Natural order 1 to 4 with the same marker mapping. A separator follows rows
                    ' 1 to 3, and one closing line follows the loop.
                    For com = 1 To 4
                        S = MessageBuilder.GetDisplayName(530 + com)
                        ComponentNo = com
                        Select Case com
                            Case 4
                                ComponentNo = 5
                            Case 3
                                ComponentNo = 4
                            Case 2
                                ComponentNo = 1
                            Case 1
                                ComponentNo = 7
                        End Select
                        If InStr(Line, GetString(498294) & ComponentNo & GetString(498300)) > 0 Then
                            S1 = GetString(498306)
                        Else
                            S1 = GetString(498312)
                        End If

                        WriteSection(S1, Location, SubLocation, GetComponents, IsAreaShared)
                        If Area <> "" Then
                            General.LKE(GetString(498318) & Area & GetString(498364))
                        End If
                        ReportHelpers.ProcessInputText(GetString(498372), v)
                        ReportHelpers.ProcessInputText(S, v)
                        If com < 4 Then
                            ReportHelpers.ProcessInputText(GetString(498388), v)
                        End If
                    Next
                    General.LKE(GetString(498394))
                End If
            End If

            ' The trailing text is added in every scheme and layout unless o(8) equals the
            ' string-table value.
            If o(8) <> GetString(498512) Then
                ReportHelpers.ProcessInputText(GetString(498518), v)
                General.LKE(GetString(498524))
            End If


        End Sub

    End Module
End Namespace

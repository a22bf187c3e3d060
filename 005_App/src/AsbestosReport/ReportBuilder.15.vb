' Builds an inventory report from the option strings in o and the investigation plan chosen by
' ConfigFileReader.CurrentIndex. Each option is first checked against a range or turned into a
' resource default, then a fixed run of resource-string fragments goes out through General.LKE and
' ReportHelpers.ProcessInputText. The plan's Pre2017 value sets the level numbers in the first
' emitted line and decides which group of sections and display names follows. Every section opens
' through WriteSection with the same page settings, ReportFormatter.ShowNotice runs between steps,
' and two pauses taken from StaticTables.FloatTable come near the end.
Imports App.Configuration
Imports App.Dialogs
Imports App.ReportFiles
Imports AsbestosReportTools
Imports RALVORIA.Asbestos.Investigation
Imports LookupTables
Imports ReportDiagnostics

Namespace AsbestosReport
Partial Module ReportBuilder
    ''' <summary>
    ''' o is read at indexes 2 through 12, so the caller must supply at least 13 elements; v is
    ''' passed on to each ProcessInputText call.
    ''' </summary>
    Public Sub BuildReport(ByRef o() As String, ByRef v As Boolean)
        ' Inventory Report
        Dim t, Ps As Short
        Dim tmp0, tmp, tmpD, tmpF As String
        Dim Pl As Short

        tmp = o(8) ' First Report Leading
        tmp0 = o(2) ' Font Size
        tmpD = StringTable.StringTable.GetStringRes(523380)
        tmpF = StringTable.StringTable.GetStringRes(523398)

        ' An empty or out-of-range size falls back to 12, and text Val cannot read counts as 0,
        ' which also gives 12; "25" gives 12, while "9.7" passes the range test and CShort rounds
        ' it to 10.
        If tmp0 = "" Then t = 12 Else _
        If Val(tmp0) < 6 Or Val(tmp0) > 20 Then t = 12 Else t = CShort(Val(tmp0))

        Dim u, w, q, S, R, Tsp As String

        tmp0 = o(3) ' Start Page Number

        ' With On Error Resume Next, a failed CShort leaves Ps at -1, so empty or non-numeric text
        ' goes to the default branch below instead of raising an error.
        Ps = -1 : On Error Resume Next : Ps = CShort(tmp0) : On Error GoTo 0

        tmp0 = StringTable.StringTable.GetStringRes(523418)
        ' Start page numbers from 0 to 30 are kept; "31" or "-2" is replaced by the resource
        ' default.
        If Ps >= 0 And Ps <= 30 Then tmp0 = CStr(Ps)

        S = o(4) ' Report Start Page
        Ps = -1 : On Error Resume Next : Ps = CShort(S) : On Error GoTo 0
        S = StringTable.StringTable.GetStringRes(523424)

        ' Here the accepted range starts at 1, so "0" gets the default even though 0 was allowed
        ' for the start page number above.
        If Ps >= 1 And Ps <= 30 Then S = CStr(Ps)

        R = o(5) ' Page Start Type

        ' An empty page start type is replaced by a resource default; other values pass through
        ' without checks.
        If R = "" Then R = StringTable.StringTable.GetStringRes(523432)

        Tsp = o(6) ' Top Space

        Ps = -1 : On Error Resume Next : Ps = CShort(Tsp) : On Error GoTo 0

        Tsp = StringTable.StringTable.GetStringRes(523458)

        ' Top space is kept only when it is positive, so "0" and "-3" both get the default.
        If Ps > 0 Then Tsp = CStr(Ps)

        w = o(7) ' Font Size

        ' A value equal to this resource string is kept as written; any other value must parse to
        ' a positive number or is replaced by the default.
        If w <> StringTable.StringTable.GetStringRes(523466) Then

            Ps = -1 :      On Error Resume Next : Ps = CShort(w) :     On Error GoTo 0
            w = StringTable.StringTable.GetStringRes(523474)
            If Ps > 0 Then w = CStr(Ps)
        End If


        ' Pl is fixed and goes into the first emitted line together with the level number worked
        ' out below.
        Pl = 2 'Level in Document



        ' Ps is reused as a second level number and no longer holds a parsed option: a matching
        ' Pre2017 value gives 6 or 5 depending on o(9), otherwise 5 or 4.
        If AsbestosFunctionsHelper.InvestigationPlans(ConfigFileReader.CurrentIndex).Pre2017 = StringTable.StringTable.GetStringRes(523484) Then
            If o(9) = StringTable.StringTable.GetStringRes(523490) Or o(9) = StringTable.StringTable.GetStringRes(523496) Then
                Ps = 6
            Else
                Ps = 5
            End If
        Else

            If o(9) = StringTable.StringTable.GetStringRes(523502) Or o(9) = StringTable.StringTable.GetStringRes(523508) Then
                Ps = 5
            Else
                Ps = 4
            End If
        End If


        u = StringTable.StringTable.GetStringRes(523514)
        Dim Z As String

        ' Str puts a leading space before positive numbers, so Pl = 2 is inserted as " 2".
        General.LKE(StringTable.StringTable.GetStringRes(523530) & Str(Pl) & _
          StringTable.StringTable.GetStringRes(523594) & Str(Ps) & StringTable.StringTable.GetStringRes(523620))


        General.LKE(StringTable.StringTable.GetStringRes(523626))

        General.LKE(StringTable.StringTable.GetStringRes(523666) & Str(t) & StringTable.StringTable.GetStringRes(523712))

        ' The leading line is written only when o(8) is not empty.
        If tmp <> "" Then

            General.LKE(StringTable.StringTable.GetStringRes(523720) & tmp & StringTable.StringTable.GetStringRes(523762))

        End If

        ' The checked start page number tmp0 is inserted twice into the same line.
        General.LKE(StringTable.StringTable.GetStringRes(523770) & tmp0 & _
            StringTable.StringTable.GetStringRes(523826) & tmp0 & _
            StringTable.StringTable.GetStringRes(523858))

        General.LKE(StringTable.StringTable.GetStringRes(523954))
        General.LKE(StringTable.StringTable.GetStringRes(524028))
        General.LKE(StringTable.StringTable.GetStringRes(524048))

        ' o(10) chooses between a two-line variant and a one-line variant.
        If o(10) = StringTable.StringTable.GetStringRes(524118) Then
            General.LKE(StringTable.StringTable.GetStringRes(524124))
            General.LKE(StringTable.StringTable.GetStringRes(524160))
        Else
            General.LKE(StringTable.StringTable.GetStringRes(524198))
        End If

        ReportHelpers.ProcessInputText(StringTable.StringTable.GetStringRes(524234), v)


        General.LKE(StringTable.StringTable.GetStringRes(524252))


        General.LKE(StringTable.StringTable.GetStringRes(524288))

        ReportHelpers.ProcessInputText(StringTable.StringTable.GetStringRes(524318), v)

        ' tmpD and u are combined into one line here; the same pattern with tmpF follows after the
        ' notice.
        General.LKE(StringTable.StringTable.GetStringRes(524336) & tmpD & StringTable.StringTable.GetStringRes(524404) & u & StringTable.StringTable.GetStringRes(524452))

        ' The three extra lines are written only when o(12) matches this resource value.
        If o(12) = StringTable.StringTable.GetStringRes(524460) Then

            General.LKE(StringTable.StringTable.GetStringRes(524466))


            General.LKE(StringTable.StringTable.GetStringRes(524508))


            General.LKE(StringTable.StringTable.GetStringRes(524536))
        End If
        ReportFormatter.ShowNotice()
        General.LKE(StringTable.StringTable.GetStringRes(524564) & tmpF & StringTable.StringTable.GetStringRes(524632) & u & StringTable.StringTable.GetStringRes(524680))

        General.LKE(StringTable.StringTable.GetStringRes(524688))

        'Headings
        ReportHelpers.ProcessInputText(StringTable.StringTable.GetStringRes(524724), v)


        ' The heading block is written only for two o(9) values; one of them also gets an extra
        ' input step inside it.
        If o(9) = StringTable.StringTable.GetStringRes(524742) Or o(9) = StringTable.StringTable.GetStringRes(524748) Then

            General.LKE(StringTable.StringTable.GetStringRes(524754))

            General.LKE(StringTable.StringTable.GetStringRes(524790))

            General.LKE(StringTable.StringTable.GetStringRes(524828))

            General.LKE(StringTable.StringTable.GetStringRes(524856))

            ReportHelpers.ProcessInputText(StringTable.StringTable.GetStringRes(524876) & StaticTables.TextValueHQ, v)



            If o(9) = StringTable.StringTable.GetStringRes(524916) Then

                ReportHelpers.ProcessInputText(StringTable.StringTable.GetStringRes(524922), v)

            End If
            ReportFormatter.ShowNotice()
        End If

        ' When the trimmed text is not empty, Z gets a prefix and, if missing, a closing
        ' character; its contents choose the variant of each section heading below.
        Z = Trim(StaticTables.TextValueE)
        If Z <> "" Then
            Z = StringTable.StringTable.GetStringRes(524928) & Z
            If Right(Z, 1) <> StringTable.StringTable.GetStringRes(524934) Then Z = Z & StringTable.StringTable.GetStringRes(524940)
        End If

        ' Each section starts with a default q and switches to an alternate when Z contains that
        ' section's marker string.
        q = StringTable.StringTable.GetStringRes(524946)
        If InStr(Z, StringTable.StringTable.GetStringRes(524952)) > 0 Then q = StringTable.StringTable.GetStringRes(524962)

        ' S, R, Tsp and w are shared by every WriteSection call, so all sections use the same page
        ' settings.
        WriteSection(q, S, R, Tsp, w)
        ReportFormatter.ShowNotice()
        ' Pre2017 chooses between display names 500 and 505 for this section, and between 501 and
        ' 506 for the next one.
        If AsbestosFunctionsHelper.InvestigationPlans(ConfigFileReader.CurrentIndex).Pre2017 = StringTable.StringTable.GetStringRes(524968) Then
            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(500), v)
        Else
            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(505), v)
        End If

        ReportFormatter.ShowNotice()

        q = StringTable.StringTable.GetStringRes(524974)

        If InStr(Z, StringTable.StringTable.GetStringRes(524980)) > 0 Then q = StringTable.StringTable.GetStringRes(524990)
        WriteSection(q, S, R, Tsp, w)
        ReportFormatter.ShowNotice()

        If AsbestosFunctionsHelper.InvestigationPlans(ConfigFileReader.CurrentIndex).Pre2017 = StringTable.StringTable.GetStringRes(524996) Then
            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(501), v)
        Else
            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(506), v)
        End If
        ReportFormatter.ShowNotice()



        ' A matching Pre2017 value adds three sections: one with fixed resource text and two with
        ' display names 503 and 504. Otherwise two sections follow, with display names 507 and
        ' 508.
        If AsbestosFunctionsHelper.InvestigationPlans(ConfigFileReader.CurrentIndex).Pre2017 = StringTable.StringTable.GetStringRes(525002) Then
            q = StringTable.StringTable.GetStringRes(525008)
            If InStr(Z, StringTable.StringTable.GetStringRes(525014)) > 0 Then q = StringTable.StringTable.GetStringRes(525024)
            WriteSection(q, S, R, Tsp, w)
            ReportFormatter.ShowNotice()
            ReportHelpers.ProcessInputText(StringTable.StringTable.GetStringRes(525030), v)
            ReportFormatter.ShowNotice()

            q = StringTable.StringTable.GetStringRes(525196)
            If InStr(Z, StringTable.StringTable.GetStringRes(525202)) > 0 Then q = StringTable.StringTable.GetStringRes(525212)
            WriteSection(q, S, R, Tsp, w)
            ReportFormatter.ShowNotice()

            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(503), v)
            ReportFormatter.ShowNotice()


            q = StringTable.StringTable.GetStringRes(525218)
            If InStr(Z, StringTable.StringTable.GetStringRes(525224)) > 0 Then q = StringTable.StringTable.GetStringRes(525234)
            WriteSection(q, S, R, Tsp, w)
            ReportFormatter.ShowNotice()

            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(504), v)


        Else

            q = StringTable.StringTable.GetStringRes(525240)
            If InStr(Z, StringTable.StringTable.GetStringRes(525246)) > 0 Then q = StringTable.StringTable.GetStringRes(525256)
            WriteSection(q, S, R, Tsp, w)
            ReportFormatter.ShowNotice()

            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(507), v)
            ReportFormatter.ShowNotice()

            q = StringTable.StringTable.GetStringRes(525262)
            If InStr(Z, StringTable.StringTable.GetStringRes(525268)) > 0 Then q = StringTable.StringTable.GetStringRes(525278)
            WriteSection(q, S, R, Tsp, w)
            ReportFormatter.ShowNotice()

            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(508), v)

        End If


        General.LKE(StringTable.StringTable.GetStringRes(525284))

        General.LKE(StringTable.StringTable.GetStringRes(525320))

        General.LKE(StringTable.StringTable.GetStringRes(525356))


        ' The page number line is written only when o(11) is not empty, and the option text is
        ' placed inside it as given.
        If o(11) <> "" Then


            ' Add Page Number
            General.LKE(StringTable.StringTable.GetStringRes(525426) & o(11) & StringTable.StringTable.GetStringRes(525468))


        End If

        ' Pauses for the number of seconds held in FloatTable(5) before the closing lines are
        ' written.
        DiagnosticLog.WaitSeconds(StaticTables.FloatTable(5))

        General.LKE(StringTable.StringTable.GetStringRes(525488))

        General.LKE(StringTable.StringTable.GetStringRes(525516))


        ' A second pause, taken from FloatTable(6), comes before the final line.
        DiagnosticLog.WaitSeconds(StaticTables.FloatTable(6))

        General.LKE(StringTable.StringTable.GetStringRes(525550))

    End Sub

End Module
End Namespace

' Builds one report block from a field array by sending a fixed sequence of table strings and
' field text to ZalroRel.General.LKE and ReportHelpers.ProcessInputText, with WriteSection writing
' each labelled section. BuildReport4 first turns several fields into range-checked display
' values, falling back to table strings when a field is non-numeric or out of range, and every
' WriteSection call reuses those same values. Most sections run in the same order: choose a label,
' write it, add the optional pTable line, then emit a text taken from a numbered field or its
' default. Some sections run only when INI options, ReportFlags characters or particular fields
' match.
Imports AsbestosReportTools
Imports LookupTables
Imports App.Configuration

Namespace AsbestosReport
Partial Module ReportBuilder

    ''' <summary>
    ''' pFields needs an upper bound of at least 24, because indices 2 through 24 are read and most
    ''' of those reads sit outside any error handler. pStatus is never assigned here. It is only
    ''' passed by reference to each ProcessInputText call, so the caller sees whatever those calls
    ''' leave in it.
    ''' </summary>
    Public Sub BuildReport4(ByRef pFields() As String, ByRef pStatus As Boolean)

        ' Receives each CheckIniOption result in turn, so every test of Answer uses only the most
        ' recent lookup.
        Dim Answer As Boolean

        Dim pNumberOfRows As String, pClinical As String
        Dim pSample As String, pColumn As String
        ' Whole number parsed from pFields(9); -1 means no usable value was found.
        Dim dPCMFibre As Short
        Dim pColor As String, pTable As String
        Dim pTEMConductedValue As String
        Dim pTEMFrequencyValue As String
        Dim pTEMConductedDate As String
        Dim pTemSampleType As String
        ' Keeps the label chosen for the always-written section after the optional ones.
        ' pTEMConductedValue is reassigned many times afterwards, so the pFields(22) block
        ' compares against this copy.
        Dim pTemptto1 As String
        ' One parse slot reused for four fields. It is reset to -1 before each parse, so a failed
        ' conversion cannot carry over the previous field's number.
        Dim dTemptto As Short

        ' Row count must be a whole number from 0 to 30. For example "12" gives "12", while "45"
        ' or "abc" gives the table default.
        pNumberOfRows = pFields(7)
        dTemptto = -1
        ' Resume Next keeps the -1 sentinel when CShort cannot convert the text or it overflows a
        ' Short, such as "40000". GoTo 0 then restores normal error raising for the code that
        ' follows.
        On Error Resume Next
        dTemptto = CShort(pNumberOfRows)
        On Error GoTo 0
        ' The default is always assigned first and replaced only when the parsed value passes the
        ' range test.
        pNumberOfRows = StringTable.StringTable.GetString(474150)
        If dTemptto >= 0 And dTemptto <= 30 Then pNumberOfRows = CStr(dTemptto)

        ' Unlike the row count, the column accepts only 1 to 30, so "0" falls back to the default.
        pColumn = pFields(4)
        dTemptto = -1
        On Error Resume Next
        dTemptto = CShort(pColumn)
        On Error GoTo 0
        pColumn = StringTable.StringTable.GetString(474156)
        If dTemptto >= 1 And dTemptto <= 30 Then pColumn = CStr(dTemptto)

        ' Only an exactly empty field gets the default colour. The field is not trimmed, so a
        ' field holding only spaces is kept as it is.
        pColor = pFields(3)
        If pColor = "" Then pColor = StringTable.StringTable.GetString(474164)

        ' Any positive Short is accepted here. "0", "-3" and an overflowing "32768" all leave the
        ' default.
        pClinical = pFields(5)
        dTemptto = -1
        On Error Resume Next
        dTemptto = CShort(pClinical)
        On Error GoTo 0
        pClinical = StringTable.StringTable.GetString(474190)
        If dTemptto > 0 Then pClinical = CStr(dTemptto)


        ' Uses the same positive-only rule as pClinical, applied to pFields(6).
        pSample = pFields(6)
        dTemptto = -1
        On Error Resume Next
        dTemptto = CShort(pSample)
        On Error GoTo 0
        pSample = StringTable.StringTable.GetString(474198)
        If dTemptto > 0 Then pSample = CStr(dTemptto)


        ' pTable stays empty unless the parsed number is between 6 and 19. Every later section
        ' uses an empty pTable to skip its extra line.
        pTable = ""
        dPCMFibre = -1
        On Error Resume Next
        ' An empty field skips parsing entirely. Otherwise the result of ParseLeadingNumber goes
        ' through CDbl and then CShort, which rounds. So 7.4 gives 7 (kept), 5.5 rounds to 6
        ' (kept), and 19.6 rounds to 20 (rejected). Any error in this chain leaves -1.
        If pFields(9) <> "" Then dPCMFibre = CShort(CDbl(AsbestosReportTools.ReportHelpers.ParseLeadingNumber(pFields(9))))
        On Error GoTo 0
        If dPCMFibre > 5 And dPCMFibre < 20 Then pTable = CStr(dPCMFibre)

        ' The validated row count is placed into this opening line twice, between fixed table
        ' strings.
        Call ZalroRel.General.LKE(StringTable.StringTable.GetString(474208) & pNumberOfRows & StringTable.StringTable.GetString(474264) & pNumberOfRows & StringTable.StringTable.GetString(474296))
        Call ZalroRel.General.LKE(StringTable.StringTable.GetString(474392))
        Call ZalroRel.General.LKE(StringTable.StringTable.GetString(474498))

        ' Four extra opening lines are written only when pFields(2) matches this table string.
        If pFields(2) = StringTable.StringTable.GetString(474604) Then
            Call ZalroRel.General.LKE(StringTable.StringTable.GetString(474610))
            Call ZalroRel.General.LKE(StringTable.StringTable.GetString(474716))
            Call ZalroRel.General.LKE(StringTable.StringTable.GetString(474822))
            Call ZalroRel.General.LKE(StringTable.StringTable.GetString(474928))
        End If
        ' First section label. The default is replaced when the first character of ReportFlags
        ' matches a table string.
        pTEMFrequencyValue = StringTable.StringTable.GetString(475034)
        If Mid(ReportHelpers.ReportFlags, 1, 1) = StringTable.StringTable.GetString(475040) Then pTEMFrequencyValue = StringTable.StringTable.GetString(475046)
        ' Later sections compare against this copy of the first label, and a match there overrides
        ' their own label choice.
        pTemSampleType = pTEMFrequencyValue
        Call WriteSection(pTEMFrequencyValue, pColumn, pColor, pClinical, pSample)
        ' Every WriteSection call in this method is followed by this optional line, which wraps
        ' pTable in table strings.
        If pTable <> "" Then Call ZalroRel.General.LKE(StringTable.StringTable.GetString(475052) & pTable & StringTable.StringTable.GetString(475098))

        ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(475106), pStatus)

        ' Section text starts as a default. A non-blank pFields(10), trimmed, replaces it, while a
        ' field of only spaces keeps the default.
        pTEMConductedDate = StringTable.StringTable.GetString(475122)
        If Trim(pFields(10)) <> "" Then pTEMConductedDate = Trim(pFields(10))
        ' The text before and after the field text is added only when pFields(21) and the current
        ' label both match. Each side is tested against its own table strings, so the before part
        ' and the after part can differ.
        If pFields(21) = StringTable.StringTable.GetString(475180) And pTEMFrequencyValue = StringTable.StringTable.GetString(475186) Then ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(475192), pStatus)
        ReportHelpers.ProcessInputText(pTEMConductedDate, pStatus)
        If pFields(21) = StringTable.StringTable.GetString(475204) And pTEMFrequencyValue = StringTable.StringTable.GetString(475210) Then ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(475216), pStatus)

        ' pFields(2) chooses between one closing string and a pair of them.
        If pFields(2) = StringTable.StringTable.GetString(475228) Then
            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(475234), pStatus)
        Else
            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(475250), pStatus)
            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(475256), pStatus)
        End If
        ' The label is replaced only when TextValueMode differs from all three table strings. With
        ' And, all three comparisons are evaluated.
        pTEMConductedValue = StringTable.StringTable.GetString(475272)
        If StaticTables.TextValueMode <> StringTable.StringTable.GetString(475278) And StaticTables.TextValueMode <> StringTable.StringTable.GetString(475284) And StaticTables.TextValueMode <> StringTable.StringTable.GetString(475290) Then pTEMConductedValue = StringTable.StringTable.GetString(475296)
        ' This runs after the TextValueMode rule, so a match with the first label takes precedence
        ' over it.
        If pTemSampleType = StringTable.StringTable.GetString(475302) Then pTEMConductedValue = StringTable.StringTable.GetString(475308)
        Call WriteSection(pTEMConductedValue, pColumn, pColor, pClinical, pSample)
        If pTable <> "" Then Call ZalroRel.General.LKE(StringTable.StringTable.GetString(475314) & pTable & StringTable.StringTable.GetString(475360))

        ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(475368), pStatus)


        ' Same text pattern as the first section, drawn from pFields(11).
        pTEMConductedDate = StringTable.StringTable.GetString(475384)
        If Trim(pFields(11)) <> "" Then pTEMConductedDate = Trim(pFields(11))
        If pFields(21) = StringTable.StringTable.GetString(475404) And pTEMConductedValue = StringTable.StringTable.GetString(475410) Then ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(475416), pStatus)
        ReportHelpers.ProcessInputText(pTEMConductedDate, pStatus)
        If pFields(21) = StringTable.StringTable.GetString(475424) And pTEMConductedValue = StringTable.StringTable.GetString(475430) Then ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(475436), pStatus)

        If pFields(2) = StringTable.StringTable.GetString(475444) Then
            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(475450), pStatus)
        Else
            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(475466), pStatus)
            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(475472), pStatus)
        End If

        ' Third label. TextValueMode may swap the default, and the nested block below can swap it
        ' again.
        pTEMConductedValue = StringTable.StringTable.GetString(475488)
        If StaticTables.TextValueMode = StringTable.StringTable.GetString(475494) Then pTEMConductedValue = StringTable.StringTable.GetString(475500)
        ' The inner override needs all of the following: this label, pFields(24) matching two
        ' separate table strings, CheckIniOption returning True, and a further TextValueMode
        ' match.
        If pTEMConductedValue = StringTable.StringTable.GetString(475506) And pFields(24) = StringTable.StringTable.GetString(475512) Then
            Answer = ReportHelpers.CheckIniOption(StringTable.StringTable.GetString(475518))
            If Answer = True And pFields(24) = StringTable.StringTable.GetString(475632) Then
                If StaticTables.TextValueMode = StringTable.StringTable.GetString(475638) Then
                    pTEMConductedValue = StringTable.StringTable.GetString(475644)
                End If
            End If
        End If
        ' Runs last, so a match with the first label overrides both earlier choices for this
        ' section.
        If pTemSampleType = StringTable.StringTable.GetString(475650) Then pTEMConductedValue = StringTable.StringTable.GetString(475656)
        Call WriteSection(pTEMConductedValue, pColumn, pColor, pClinical, pSample)
        If pTable <> "" Then Call ZalroRel.General.LKE(StringTable.StringTable.GetString(475662) & pTable & StringTable.StringTable.GetString(475708))

        ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(475716), pStatus)

        ' Text for this section comes from pFields(12).
        pTEMConductedDate = StringTable.StringTable.GetString(475732)
        If Trim(pFields(12)) <> "" Then pTEMConductedDate = Trim(pFields(12))

        If pFields(21) = StringTable.StringTable.GetString(475846) And pTEMConductedValue = StringTable.StringTable.GetString(475852) Then ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(475858), pStatus)
        ' The three Replace calls run only when the first label matches. They run in order, so
        ' each sees the result of the one before: two substrings are removed and a third is
        ' substituted. They run after the before-text test, which depends only on the label, and
        ' before the text is emitted.
        If pTemSampleType = StringTable.StringTable.GetString(475866) Then
            pTEMConductedDate = Replace(pTEMConductedDate, StringTable.StringTable.GetString(475872), "")
            pTEMConductedDate = Replace(pTEMConductedDate, StringTable.StringTable.GetString(475902), "")
            pTEMConductedDate = Replace(pTEMConductedDate, StringTable.StringTable.GetString(475932), StringTable.StringTable.GetString(475940))
        End If
        ReportHelpers.ProcessInputText(pTEMConductedDate, pStatus)
        If pFields(21) = StringTable.StringTable.GetString(475946) And pTEMConductedValue = StringTable.StringTable.GetString(475952) Then ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(475958), pStatus)
        ' This closing string is emitted whether or not the Replace steps ran.
        ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(475966), pStatus)


        ' Optional section controlled only by an INI option. Its text comes from pFields(19).
        Answer = ReportHelpers.CheckIniOption(StringTable.StringTable.GetString(475972))
        If Answer = True Then
            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(476038), pStatus)
            pTEMConductedValue = StringTable.StringTable.GetString(476054)
            If StaticTables.TextValueMode = StringTable.StringTable.GetString(476060) Then pTEMConductedValue = StringTable.StringTable.GetString(476066)
            If pTemSampleType = StringTable.StringTable.GetString(476072) Then pTEMConductedValue = StringTable.StringTable.GetString(476078)
            Call WriteSection(pTEMConductedValue, pColumn, pColor, pClinical, pSample)
            If pTable <> "" Then Call ZalroRel.General.LKE(StringTable.StringTable.GetString(476084) & pTable & StringTable.StringTable.GetString(476130))

            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(476138), pStatus)

            pTEMConductedDate = StringTable.StringTable.GetString(476154)
            If Trim(pFields(19)) <> "" Then pTEMConductedDate = Trim(pFields(19))

            If pFields(21) = StringTable.StringTable.GetString(476218) And pTEMConductedValue = StringTable.StringTable.GetString(476224) Then ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(476230), pStatus)
            ReportHelpers.ProcessInputText(pTEMConductedDate, pStatus)
            If pFields(21) = StringTable.StringTable.GetString(476238) And pTEMConductedValue = StringTable.StringTable.GetString(476244) Then ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(476250), pStatus)

            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(476258), pStatus)
        End If

        ' Needs both the INI option and pFields(24) differing from the table string. Its text
        ' comes from pFields(20).
        Answer = ReportHelpers.CheckIniOption(StringTable.StringTable.GetString(476264))
        If Answer = True And pFields(24) <> StringTable.StringTable.GetString(476378) Then
            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(476384), pStatus)
            pTEMConductedValue = StringTable.StringTable.GetString(476400)
            If StaticTables.TextValueMode = StringTable.StringTable.GetString(476406) Then pTEMConductedValue = StringTable.StringTable.GetString(476412)
            If pTemSampleType = StringTable.StringTable.GetString(476418) Then pTEMConductedValue = StringTable.StringTable.GetString(476424)
            Call WriteSection(pTEMConductedValue, pColumn, pColor, pClinical, pSample)
            If pTable <> "" Then Call ZalroRel.General.LKE(StringTable.StringTable.GetString(476430) & pTable & StringTable.StringTable.GetString(476476))
            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(476484), pStatus)

            pTEMConductedDate = StringTable.StringTable.GetString(476500)
            If Trim(pFields(20)) <> "" Then pTEMConductedDate = Trim(pFields(20))

            If pFields(21) = StringTable.StringTable.GetString(476588) And pTEMConductedValue = StringTable.StringTable.GetString(476594) Then ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(476600), pStatus)
            ReportHelpers.ProcessInputText(pTEMConductedDate, pStatus)
            If pFields(21) = StringTable.StringTable.GetString(476608) And pTEMConductedValue = StringTable.StringTable.GetString(476614) Then ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(476620), pStatus)

            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(476628), pStatus)
        End If

        ' Section written unconditionally. Its label depends on the first ReportFlags character
        ' and is saved in pTemptto1.
        pTEMConductedValue = StringTable.StringTable.GetString(476634)
        If Mid(ReportHelpers.ReportFlags, 1, 1) = StringTable.StringTable.GetString(476640) Then pTEMConductedValue = StringTable.StringTable.GetString(476646)
        pTemptto1 = pTEMConductedValue
        Call WriteSection(pTEMConductedValue, pColumn, pColor, pClinical, pSample)

        If pTable <> "" Then Call ZalroRel.General.LKE(StringTable.StringTable.GetString(476652) & pTable & StringTable.StringTable.GetString(476698))

        ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(476706), pStatus)

        ' Text for this section comes from pFields(13).
        pTEMConductedDate = StringTable.StringTable.GetString(476722)
        If Trim(pFields(13)) <> "" Then pTEMConductedDate = Trim(pFields(13))

        If pFields(21) = StringTable.StringTable.GetString(476780) And pTEMConductedValue = StringTable.StringTable.GetString(476786) Then ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(476792), pStatus)
        ReportHelpers.ProcessInputText(pTEMConductedDate, pStatus)
        If pFields(21) = StringTable.StringTable.GetString(476804) And pTEMConductedValue = StringTable.StringTable.GetString(476810) Then ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(476816), pStatus)

        ' Repeats the second and third section patterns, reading pFields(11) and pFields(12)
        ' again. Overrides here test pTemptto1 instead of pTemSampleType, and there is no
        ' INI-controlled branch.
        If pFields(22) = StringTable.StringTable.GetString(476828) Then


            If pFields(2) = StringTable.StringTable.GetString(476834) Then
                ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(476840), pStatus)
            Else
                ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(476856), pStatus)
                ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(476862), pStatus)
            End If

            pTEMConductedValue = StringTable.StringTable.GetString(476878)
            ' The same three-way TextValueMode exclusion as the second section, so every
            ' comparison must differ before the label changes.
            If StaticTables.TextValueMode <> StringTable.StringTable.GetString(476884) And StaticTables.TextValueMode <> StringTable.StringTable.GetString(476890) And StaticTables.TextValueMode <> StringTable.StringTable.GetString(476896) Then pTEMConductedValue = StringTable.StringTable.GetString(476902)
            If pTemptto1 = StringTable.StringTable.GetString(476908) Then pTEMConductedValue = StringTable.StringTable.GetString(476914)
            Call WriteSection(pTEMConductedValue, pColumn, pColor, pClinical, pSample)
            If pTable <> "" Then Call ZalroRel.General.LKE(StringTable.StringTable.GetString(476920) & pTable & StringTable.StringTable.GetString(476966))

            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(476974), pStatus)

            pTEMConductedDate = StringTable.StringTable.GetString(476990)
            If Trim(pFields(11)) <> "" Then pTEMConductedDate = Trim(pFields(11))

            If pFields(21) = StringTable.StringTable.GetString(477010) And pTEMConductedValue = StringTable.StringTable.GetString(477016) Then ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(477022), pStatus)
            ReportHelpers.ProcessInputText(pTEMConductedDate, pStatus)
            If pFields(21) = StringTable.StringTable.GetString(477030) And pTEMConductedValue = StringTable.StringTable.GetString(477036) Then ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(477042), pStatus)
            If pFields(2) = StringTable.StringTable.GetString(477050) Then
                ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(477056), pStatus)
            Else
                ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(477072), pStatus)
                ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(477078), pStatus)
            End If
            ' Only the single TextValueMode test applies here, without the nested pFields(24) and
            ' INI override used in the third section.
            pTEMConductedValue = StringTable.StringTable.GetString(477094)
            If StaticTables.TextValueMode = StringTable.StringTable.GetString(477100) Then pTEMConductedValue = StringTable.StringTable.GetString(477106)
            If pTemptto1 = StringTable.StringTable.GetString(477112) Then pTEMConductedValue = StringTable.StringTable.GetString(477118)
            Call WriteSection(pTEMConductedValue, pColumn, pColor, pClinical, pSample)
            If pTable <> "" Then Call ZalroRel.General.LKE(StringTable.StringTable.GetString(477124) & pTable & StringTable.StringTable.GetString(477170))
            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(477178), pStatus)
            pTEMConductedDate = StringTable.StringTable.GetString(477194)
            If Trim(pFields(12)) <> "" Then pTEMConductedDate = Trim(pFields(12))

            If pFields(21) = StringTable.StringTable.GetString(477308) And pTEMConductedValue = StringTable.StringTable.GetString(477314) Then ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(477320), pStatus)
            ' Same three Replace steps as the third section, keyed on pTemptto1 instead.
            If pTemptto1 = StringTable.StringTable.GetString(477328) Then
                pTEMConductedDate = Replace(pTEMConductedDate, StringTable.StringTable.GetString(477334), "")
                pTEMConductedDate = Replace(pTEMConductedDate, StringTable.StringTable.GetString(477364), "")
                pTEMConductedDate = Replace(pTEMConductedDate, StringTable.StringTable.GetString(477394), StringTable.StringTable.GetString(477402))
            End If
            ReportHelpers.ProcessInputText(pTEMConductedDate, pStatus)
            If pFields(21) = StringTable.StringTable.GetString(477408) And pTEMConductedValue = StringTable.StringTable.GetString(477414) Then ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(477420), pStatus)
        End If

        ' Written when pFields(23) differs from the table string. Its label comes from the first
        ' ReportFlags character and its text from pFields(14).
        If pFields(23) <> StringTable.StringTable.GetString(477428) Then
            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(477434), pStatus)
            pTEMConductedValue = StringTable.StringTable.GetString(477440)
            If Mid(ReportHelpers.ReportFlags, 1, 1) = StringTable.StringTable.GetString(477446) Then pTEMConductedValue = StringTable.StringTable.GetString(477452)
            Call WriteSection(pTEMConductedValue, pColumn, pColor, pClinical, pSample)

            If pTable <> "" Then Call ZalroRel.General.LKE(StringTable.StringTable.GetString(477458) & pTable & StringTable.StringTable.GetString(477504))
            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(477512), pStatus)

            pTEMConductedDate = StringTable.StringTable.GetString(477528)
            If Trim(pFields(14)) <> "" Then pTEMConductedDate = Trim(pFields(14))
            If pFields(21) = StringTable.StringTable.GetString(477586) And pTEMConductedValue = StringTable.StringTable.GetString(477592) Then ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(477598), pStatus)
            ReportHelpers.ProcessInputText(pTEMConductedDate, pStatus)
            If pFields(21) = StringTable.StringTable.GetString(477610) And pTEMConductedValue = StringTable.StringTable.GetString(477616) Then ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(477622), pStatus)
        End If

        ' Trimmed pFields(15) must match. The label depends on the second ReportFlags character,
        ' and the text comes from pFields(16).
        If Trim(pFields(15)) = StringTable.StringTable.GetString(477634) Then
            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(477640), pStatus)
            pTEMConductedValue = StringTable.StringTable.GetString(477646)
            If Mid(ReportHelpers.ReportFlags, 2, 1) = StringTable.StringTable.GetString(477652) Then pTEMConductedValue = StringTable.StringTable.GetString(477658)
            Call WriteSection(pTEMConductedValue, pColumn, pColor, pClinical, pSample)
            If pTable <> "" Then Call ZalroRel.General.LKE(StringTable.StringTable.GetString(477664) & pTable & StringTable.StringTable.GetString(477710))

            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(477718), pStatus)

            pTEMConductedDate = StringTable.StringTable.GetString(477734)
            If Trim(pFields(16)) <> "" Then pTEMConductedDate = Trim(pFields(16))

            If pFields(21) = StringTable.StringTable.GetString(477792) And pTEMConductedValue = StringTable.StringTable.GetString(477798) Then ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(477804), pStatus)
            ReportHelpers.ProcessInputText(pTEMConductedDate, pStatus)
            If pFields(21) = StringTable.StringTable.GetString(477816) And pTEMConductedValue = StringTable.StringTable.GetString(477822) Then ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(477828), pStatus)
        End If

        ' Needs both the second ReportFlags character to differ and trimmed pFields(17) to match.
        ' The label depends on TextValueFX instead of TextValueMode, and the text comes from
        ' pFields(18).
        If Mid(ReportHelpers.ReportFlags, 2, 1) <> StringTable.StringTable.GetString(477840) And Trim(pFields(17)) = StringTable.StringTable.GetString(477846) Then
            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(477852), pStatus)
            pTEMConductedValue = StringTable.StringTable.GetString(477858)
            If StaticTables.TextValueFX = StringTable.StringTable.GetString(477864) Then pTEMConductedValue = StringTable.StringTable.GetString(477870)
            Call WriteSection(pTEMConductedValue, pColumn, pColor, pClinical, pSample)
            If pTable <> "" Then Call ZalroRel.General.LKE(StringTable.StringTable.GetString(477876) & pTable & StringTable.StringTable.GetString(477922))
            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(477930), pStatus)
            pTEMConductedDate = StringTable.StringTable.GetString(477946)
            If Trim(pFields(18)) <> "" Then pTEMConductedDate = Trim(pFields(18))

            If pFields(21) = StringTable.StringTable.GetString(478116) And pTEMConductedValue = StringTable.StringTable.GetString(478122) Then ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(478128), pStatus)
            ReportHelpers.ProcessInputText(pTEMConductedDate, pStatus)
            If pFields(21) = StringTable.StringTable.GetString(478140) And pTEMConductedValue = StringTable.StringTable.GetString(478146) Then ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(478152), pStatus)
        End If
        ' When pFields(8) differs from the table string, a final string is passed to both
        ' ProcessInputText and ZalroRel.General.LKE, in that order.
        If pFields(8) <> StringTable.StringTable.GetString(478164) Then
            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(478170), pStatus)
            Call ZalroRel.General.LKE(StringTable.StringTable.GetString(478176))
        End If

    End Sub

End Module
End Namespace

Imports AsbestosReportTools

Namespace App.Dialogs
Partial Module MessageBuilder
    ''' <summary>
    ''' Maps a finding code in o to the heading (Name), paragraph text (Description) and message
    ''' icon (Order) for the current CurrentPrefix setting. v, w and x are only read, never
    ''' assigned, so although they are ByRef the caller's variables come back unchanged. Codes 339
    ''' to 383 are handled; any other code returns the blank defaults set below.
    ''' </summary>
    Public Function BuildDialog(ByRef o As Integer, ByRef v As String, ByRef w As String, ByRef x As String) As DialogContent
        ' Every branch sets all three fields, so a matched code never mixes fresh wording with
        ' leftover defaults.
        Dim y As DialogContent

        ' These defaults are what the caller gets when o is outside 339 to 383 or CurrentPrefix
        ' matches neither string for that code. Name and Description are then empty, and Order is
        ' 0, which is MsgBoxStyle.OKOnly with no icon.
        y.Name = ""
        ' Starting Description as an empty string rather than leaving it unset means a caller can
        ' read its Length or call string methods on it even when no code or setting matched, and
        ' gets 0 or empty text instead of a null reference.
        y.Description = ""
        ' Every matched branch overwrites Order with 48 or 64, so Order still being 0 is the
        ' dependable sign that nothing matched. Description alone cannot show a miss, because code
        ' 380 returns an empty paragraph when v is empty.
        y.Order = 0

        ' Each code is checked in turn and only the first equal branch runs, so each value of o
        ' must appear in this chain once.
        If o = 339 Then

            ' Every code has two branches, one per setting string. CurrentPrefix is read again for
            ' each comparison, and if it equals neither string the defaults are left in place.
            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(154426) Then

                ' None of the three assignments reads another field, so their order inside a
                ' branch can be rearranged without changing the returned result.
                y.Description = StringTable.StringTable.GetString(154434)
                ' Order holds a MsgBoxStyle value: Exclamation is 48. Only code 382 uses a
                ' different icon.
                y.Order = MsgBoxStyle.Exclamation
                ' The heading here is a table entry. Table headings are used by codes 339 to 365,
                ' by 371 to 374, and by the first branch of 366. Every other branch takes
                ' ReportHelpers.SoftwareName instead.
                y.Name = StringTable.StringTable.GetString(154564)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(154576) Then

                ' This comparison runs only after the first one has failed. If both setting
                ' entries for a code held the same text, this second branch could never be
                ' reached.
                y.Description = StringTable.StringTable.GetString(154584)
                ' For every code the two branches set the same Order, so CurrentPrefix picks only
                ' the wording, never the icon.
                y.Order = MsgBoxStyle.Exclamation
                ' When code 339 matches under the second setting, four GetString calls are made:
                ' two for the setting comparisons, and two for Description and Name. Order needs
                ' none, because it is a constant.
                y.Name = StringTable.StringTable.GetString(154680)

            End If
        ElseIf o = 340 Then

            ' Each code compares CurrentPrefix against its own pair of table indexes rather than
            ' one shared pair. The setting text therefore has to match the entries read for that
            ' particular code.
            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(154694) Then

                ' v goes between two table strings with no separator added, so any spacing has to
                ' come from the table text. A v of Nothing adds no text, because String
                ' concatenation treats it as empty.
                y.Description = StringTable.StringTable.GetString(154702) +
                    v + StringTable.StringTable.GetString(154802)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(154950)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(154962) Then

                ' The second setting uses the same table, v, table layout with different entries.
                ' For a v of "Room 3", Description becomes entry 154970, then "Room 3", then entry
                ' 155074.
                y.Description = StringTable.StringTable.GetString(154970) +
                    v + StringTable.StringTable.GetString(155074)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(155228)

            End If
        ElseIf o = 341 Then

            ' Code 341 reads no parameter and no ReportHelpers value in either branch, so its
            ' result depends only on CurrentPrefix and the table entries.
            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(155242) Then

                y.Description = StringTable.StringTable.GetString(155250)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(155400)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(155412) Then

                y.Description = StringTable.StringTable.GetString(155420)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(155570)

            End If
        ElseIf o = 342 Then

            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(155582) Then

                ' v is not trimmed or checked. Any leading or trailing spaces it carries appear in
                ' the paragraph exactly as passed, next to whatever spacing the table entries add.
                y.Description = StringTable.StringTable.GetString(155590) + v _
                    + StringTable.StringTable.GetString(155734)

                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(155858)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(155870) Then

                ' Both settings put v in the same middle position for code 342. A caller only
                ' needs to fill v, and w and x have no effect on this code.
                y.Description = StringTable.StringTable.GetString(155878) + v _
                    + StringTable.StringTable.GetString(155982)

                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(156136)

            End If
        ElseIf o = 343 Then

            ' Code 343 uses v in both branches, and in both it is the final part. Anything that
            ' should appear after the value has to be included in v itself.
            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(156148) Then

                ' v is the last part of the text, so nothing follows it.
                y.Description = StringTable.StringTable.GetString(156156) + v
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(156230)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(156242) Then

                y.Description = StringTable.StringTable.GetString(156250) + v
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(156324)

            End If
        ElseIf o = 344 Then

            ' Codes 344 to 356 use only table entries in both branches. v, w and x have no effect
            ' on them, and only o and CurrentPrefix decide the result.
            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(156336) Then

                y.Description = StringTable.StringTable.GetString(156344)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(156474)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(156486) Then

                y.Description = StringTable.StringTable.GetString(156494)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(156536)

            End If
        ElseIf o = 345 Then

            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(156550) Then

                y.Description = StringTable.StringTable.GetString(156558)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(156692)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(156704) Then

                y.Description = StringTable.StringTable.GetString(156712)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(156754)

            End If
        ElseIf o = 346 Then

            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(156768) Then

                y.Description = StringTable.StringTable.GetString(156776)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(156912)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(156924) Then

                y.Description = StringTable.StringTable.GetString(156932)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(156974)

            End If
        ElseIf o = 347 Then

            ' If GetString throws for any index here, the exception leaves BuildDialog before the
            ' Return. The caller then receives no DialogContent at all, not a partly filled one.
            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(156988) Then

                y.Description = StringTable.StringTable.GetString(156996)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(157136)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(157148) Then

                y.Description = StringTable.StringTable.GetString(157156)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(157198)

            End If
        ElseIf o = 348 Then

            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(157212) Then

                y.Description = StringTable.StringTable.GetString(157220)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(157310)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(157322) Then

                y.Description = StringTable.StringTable.GetString(157330)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(157404)

            End If
        ElseIf o = 349 Then

            ' o is tested against each literal in turn, so 349 matches on the 11th test and 383
            ' only on the 45th. An unmatched o goes through all 45 tests before reaching the
            ' defaults.
            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(157418) Then

                y.Description = StringTable.StringTable.GetString(157426)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(157788)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(157800) Then

                y.Description = StringTable.StringTable.GetString(157808)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(158176)

            End If

        ElseIf o = 350 Then

            ' Each test is an exact equality, so the codes could appear in any order. As written,
            ' the chain runs upward from 339 to 383 with no gaps.
            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(158190) Then

                y.Description = StringTable.StringTable.GetString(158198)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(158300)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(158312) Then

                y.Description = StringTable.StringTable.GetString(158320)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(158386)

            End If
        ElseIf o = 351 Then

            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(158400) Then

                y.Description = StringTable.StringTable.GetString(158408)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(158498)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(158510) Then

                y.Description = StringTable.StringTable.GetString(158518)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(158584)

            End If
        ElseIf o = 352 Then

            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(158598) Then

                y.Description = StringTable.StringTable.GetString(158606)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(158682)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(158694) Then

                y.Description = StringTable.StringTable.GetString(158702)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(158754)

            End If
        ElseIf o = 353 Then

            ' o is ByRef but only compared. A literal or expression such as 353 can still be
            ' passed, because Visual Basic hands a temporary copy to a ByRef parameter when the
            ' argument is not a variable.
            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(158768) Then

                y.Description = StringTable.StringTable.GetString(158776)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(159168)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(159180) Then

                y.Description = StringTable.StringTable.GetString(159188)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(159462)

            End If
        ElseIf o = 354 Then

            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(159476) Then

                y.Description = StringTable.StringTable.GetString(159484)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(159854)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(159866) Then

                y.Description = StringTable.StringTable.GetString(159874)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(159922)

            End If
        ElseIf o = 355 Then

            ' A fixed-text code such as 355 has this shape: an ElseIf on o, then two setting
            ' comparisons, each setting Description and Name from its own entries, with Order set
            ' to Exclamation.
            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(159936) Then

                y.Description = StringTable.StringTable.GetString(159944)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(160166)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(160178) Then

                y.Description = StringTable.StringTable.GetString(160186)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(160234)

            End If
        ElseIf o = 356 Then

            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(160248) Then

                y.Description = StringTable.StringTable.GetString(160256)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(160462)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(160474) Then

                y.Description = StringTable.StringTable.GetString(160482)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(160516)

            End If
        ElseIf o = 357 Then

            ' The paragraph under this setting is entry 160538, then " 20", then entry 160756. If
            ' entry 160538 already ends with a space, two spaces appear before 20.
            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(160530) Then

                ' Str gives a leading space for a non-negative number, so Str(20) gives " 20".
                ' This branch uses the fixed 20 and never reads v.
                y.Description = StringTable.StringTable.GetString(160538) + Str(20) + StringTable.StringTable.GetString(160756)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(160834)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(160846) Then

                ' In this branch the figure comes from v, passed as text, not from a fixed number.
                y.Description = StringTable.StringTable.GetString(160854) + v + StringTable.StringTable.GetString(160880)
                ' A caller passing v = "25" sees 25 only under this setting. Under the first
                ' setting, code 357 still reads 20 because that branch ignores v.
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(160950)

            End If
        ElseIf o = 358 Then

            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(160964) Then

                ' Str(400) gives " 400" with a leading space. As with code 357, this branch
                ' ignores v.
                y.Description = StringTable.StringTable.GetString(160972) + Str(400) + StringTable.StringTable.GetString(161212)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(161288)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(161300) Then

                ' Under this setting the figure comes from v. With v = "500" this paragraph shows
                ' 500, while the first setting would still show 400.
                y.Description = StringTable.StringTable.GetString(161308) + v + StringTable.StringTable.GetString(161334)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(161404)

            End If
        ElseIf o = 359 Then

            ' Code 359 is the only code that trims the Str output. Codes 357 and 358 keep the
            ' leading space that Str adds.
            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(161418) Then

                ' Trim removes the leading space Str adds, so Str(78.0) gives " 78" and Trim turns
                ' it into "78". Str always uses a period for decimals whatever the system locale,
                ' so a fractional value would not follow local number formatting.
                y.Description = StringTable.StringTable.GetString(161426) + _
                    Trim(Str(78.0)) + StringTable.StringTable.GetString(161604)

                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(161680)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(161692) Then

                ' This branch puts no number in the text.
                y.Description = StringTable.StringTable.GetString(161700)
                ' Neither branch of code 359 reads v, w or x, so a caller cannot change the figure
                ' 78 that the first setting shows.
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(161784)

            End If
        ElseIf o = 360 Then

            ' Code 360 returns fixed table text and a table heading under both settings.
            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(161798) Then

                y.Description = StringTable.StringTable.GetString(161806)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(161936)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(161948) Then

                y.Description = StringTable.StringTable.GetString(161956)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(162040)

            End If
        ElseIf o = 361 Then

            ' ReportHelpers.SoftwareName is read here as a plain String. If it is Nothing,
            ' concatenation treats it as empty, and the two table entries join directly.
            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(162054) Then

                ' The text includes ReportHelpers.SoftwareName as it stands at the moment of the
                ' call, so it must be set before this runs. The other branch for this code does
                ' not use it.
                y.Description = StringTable.StringTable.GetString(162062) + ReportHelpers.SoftwareName _
                    + StringTable.StringTable.GetString(162112)

                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(162252)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(162264) Then

                y.Description = StringTable.StringTable.GetString(162272)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(162356)

            End If
        ElseIf o = 362 Then

            ' Codes 362 and 363 take all three fields from the table under both settings, like 344
            ' to 356, and ignore v, w and x.
            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(162370) Then

                y.Description = StringTable.StringTable.GetString(162378)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(162738)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(162750) Then

                y.Description = StringTable.StringTable.GetString(162758)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(162842)

            End If
        ElseIf o = 363 Then

            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(162856) Then

                y.Description = StringTable.StringTable.GetString(162864)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(163190)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(163202) Then

                y.Description = StringTable.StringTable.GetString(163210)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(163294)

            End If
        ElseIf o = 364 Then

            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(163308) Then

                ' As with code 361, only this branch reads ReportHelpers.SoftwareName, here between
                ' two table strings.
                y.Description = StringTable.StringTable.GetString(163316) + ReportHelpers.SoftwareName _
                    + StringTable.StringTable.GetString(163504)

                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(164008)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(164020) Then

                y.Description = StringTable.StringTable.GetString(164028)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(164112)

            End If
        ElseIf o = 365 Then

            ' Code 365 is the only code that reads x, and the only one that reads all three of v,
            ' w and x.
            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(164126) Then

                ' x and v are lower-cased with LCase, but w is inserted as passed. The text places
                ' them in the order x, w, v, which is not the parameter order.
                y.Description = StringTable.StringTable.GetString(164134) + LCase(x) + StringTable.StringTable.GetString(164202) + w _
                    + StringTable.StringTable.GetString(164256) + LCase(v) + StringTable.StringTable.GetString(164490)

                ' LCase follows the current culture's casing rules. With x = "Floor Tiles", w =
                ' "Room 2" and v = "Sample A", the inserted parts read "floor tiles", "Room 2" and
                ' "sample a".
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(165260)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(165272) Then

                ' This branch uses none of v, w or x.
                y.Description = StringTable.StringTable.GetString(165280)
                ' The second setting's text for 365 is fixed, so the lower-casing above applies
                ' only under the first setting.
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(165364)

            End If
        ElseIf o = 366 Then

            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(165378) Then

                y.Description = StringTable.StringTable.GetString(165386) + v + StringTable.StringTable.GetString(165558)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(165756)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(165768) Then

                ' Code 366 is the only code whose two branches take the heading from different
                ' sources: a table entry under the first setting, SoftwareName under this one.
                y.Description = StringTable.StringTable.GetString(165776)
                y.Order = MsgBoxStyle.Exclamation
                ' From here the heading is not a table string but the current
                ' ReportHelpers.SoftwareName. A stale or empty value there shows up directly as the
                ' heading.
                y.Name = ReportHelpers.SoftwareName

            End If
        ElseIf o = 367 Then

            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(165860) Then

                ' For codes 367 to 369 and 375 to 383, both branches take the heading from
                ' ReportHelpers.SoftwareName.
                y.Description = StringTable.StringTable.GetString(165868)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = ReportHelpers.SoftwareName

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(166088) Then

                y.Description = StringTable.StringTable.GetString(166096)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = ReportHelpers.SoftwareName

            End If
        ElseIf o = 368 Then

            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(166180) Then

                y.Description = StringTable.StringTable.GetString(166188)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = ReportHelpers.SoftwareName

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(166448) Then

                y.Description = StringTable.StringTable.GetString(166456)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = ReportHelpers.SoftwareName

            End If
        ElseIf o = 369 Then

            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(166540) Then

                y.Description = StringTable.StringTable.GetString(166548)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = ReportHelpers.SoftwareName

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(166654) Then

                y.Description = StringTable.StringTable.GetString(166662)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = ReportHelpers.SoftwareName

            End If
        ElseIf o = 370 Then

            ' With v = "Sample 4" the paragraph is "Sample 4" followed directly by entry 166754.
            ' An empty v leaves only that entry.
            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(166746) Then

                ' v starts the text, and the table string is appended after it.
                y.Description = v + StringTable.StringTable.GetString(166754)
                y.Order = MsgBoxStyle.Exclamation
                ' Code 370 also takes its heading from SoftwareName in both branches, as 367 to
                ' 369 do.
                y.Name = ReportHelpers.SoftwareName

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(166798) Then

                ' Under the second setting code 370 ignores v, so the value shown under the first
                ' setting does not appear here.
                y.Description = StringTable.StringTable.GetString(166806)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = ReportHelpers.SoftwareName

            End If
        ElseIf o = 371 Then

            ' Codes 365 and 371 are the only codes that read w, and for 371 only under the first
            ' setting.
            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(166890) Then

                ' Both v and w appear here. The other branch for this code uses only v.
                y.Description = StringTable.StringTable.GetString(166898) + v + StringTable.StringTable.GetString(166920) + w _
                    + StringTable.StringTable.GetString(167072)

                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(167320)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(167332) Then

                ' w is not used in this branch.
                y.Description = StringTable.StringTable.GetString(167340) + v + StringTable.StringTable.GetString(167356)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(167558)

            End If
        ElseIf o = 372 Then

            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(167572) Then

                ' Codes 372 to 374 follow the same layout in both branches: table text, then v,
                ' then table text.
                y.Description = StringTable.StringTable.GetString(167580) + v + StringTable.StringTable.GetString(167602)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(167714)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(167726) Then

                y.Description = StringTable.StringTable.GetString(167734) + v + StringTable.StringTable.GetString(167750)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(167952)

            End If
        ElseIf o = 373 Then

            ' In codes 372 to 374, v appears under both settings but between different entry
            ' pairs. w and x are not read.
            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(167966) Then

                y.Description = StringTable.StringTable.GetString(167974) + v + StringTable.StringTable.GetString(168042)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(168152)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(168164) Then

                y.Description = StringTable.StringTable.GetString(168172) + v + StringTable.StringTable.GetString(168188)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(168390)

            End If
        ElseIf o = 374 Then

            ' Code 374 is the last code whose heading comes from a table entry. From 375 on, every
            ' branch uses SoftwareName.
            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(168404) Then

                y.Description = StringTable.StringTable.GetString(168412) + v + StringTable.StringTable.GetString(168476)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(168716)

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(168728) Then

                y.Description = StringTable.StringTable.GetString(168736) + v + StringTable.StringTable.GetString(168752)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = StringTable.StringTable.GetString(168954)

            End If
        ElseIf o = 375 Then

            ' Codes 375 to 379 use fixed table text under both settings, with SoftwareName as the
            ' heading. They ignore v, w and x.
            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(168968) Then

                y.Description = StringTable.StringTable.GetString(168976)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = ReportHelpers.SoftwareName

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(169074) Then

                y.Description = StringTable.StringTable.GetString(169082)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = ReportHelpers.SoftwareName

            End If
        ElseIf o = 376 Then

            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(169166) Then

                y.Description = StringTable.StringTable.GetString(169174)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = ReportHelpers.SoftwareName

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(169276) Then

                y.Description = StringTable.StringTable.GetString(169284)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = ReportHelpers.SoftwareName

            End If
        ElseIf o = 377 Then

            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(169368) Then

                y.Description = StringTable.StringTable.GetString(169376)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = ReportHelpers.SoftwareName

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(169470) Then

                y.Description = StringTable.StringTable.GetString(169478)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = ReportHelpers.SoftwareName

            End If
        ElseIf o = 378 Then

            ' This comparison only decides the branch. The compared setting text is never copied
            ' into the result.
            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(169520) Then

                y.Description = StringTable.StringTable.GetString(169528)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = ReportHelpers.SoftwareName

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(169668) Then

                y.Description = StringTable.StringTable.GetString(169676)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = ReportHelpers.SoftwareName

            End If
        ElseIf o = 379 Then

            ' Code 379's result depends only on CurrentPrefix, its table entries and
            ' ReportHelpers.SoftwareName.
            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(169718) Then

                y.Description = StringTable.StringTable.GetString(169726)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = ReportHelpers.SoftwareName

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(169910) Then

                y.Description = StringTable.StringTable.GetString(169918)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = ReportHelpers.SoftwareName

            End If
        ElseIf o = 380 Then

            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(169960) Then

                ' The paragraph is v exactly as passed, with no table text added. An empty or
                ' Nothing v gives an empty paragraph.
                y.Description = v
                ' This is the only branch that leaves the paragraph entirely to the caller. Every
                ' other branch puts at least one table entry into Description.
                y.Order = MsgBoxStyle.Exclamation
                y.Name = ReportHelpers.SoftwareName

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(169968) Then

                ' Under the second setting code 380 ignores v and shows a fixed entry.
                y.Description = StringTable.StringTable.GetString(169976)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = ReportHelpers.SoftwareName

            End If
        ElseIf o = 381 Then

            ' Code 381 inserts v only under the first setting, between entries 170026 and 170056.
            ' The second setting shows fixed text.
            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(170018) Then

                y.Description = StringTable.StringTable.GetString(170026) + v + StringTable.StringTable.GetString(170056)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = ReportHelpers.SoftwareName

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(170186) Then

                y.Description = StringTable.StringTable.GetString(170194)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = ReportHelpers.SoftwareName

            End If
        ElseIf o = 382 Then

            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(170236) Then

                y.Description = StringTable.StringTable.GetString(170244)
                ' Code 382 is the only one that uses MsgBoxStyle.Information (64) instead of
                ' Exclamation.
                y.Order = MsgBoxStyle.Information
                y.Name = ReportHelpers.SoftwareName

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(170372) Then

                y.Description = StringTable.StringTable.GetString(170380)
                ' Both settings of code 382 use Information, so here too the icon does not depend
                ' on CurrentPrefix.
                y.Order = MsgBoxStyle.Information
                y.Name = ReportHelpers.SoftwareName

            End If
        ElseIf o = 383 Then

            ' Code 383 ends the chain. An o above it or below 339 fails every test and returns the
            ' defaults.
            If ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(170422) Then

                y.Description = StringTable.StringTable.GetString(170430)
                y.Order = MsgBoxStyle.Exclamation
                y.Name = ReportHelpers.SoftwareName

            ElseIf ReportHelpers.CurrentPrefix = StringTable.StringTable.GetString(170748) Then

                y.Description = StringTable.StringTable.GetString(170756)
                y.Order = MsgBoxStyle.Exclamation
                ' Name holds the value SoftwareName had when this line ran. Later assignments to
                ' ReportHelpers.SoftwareName do not change the heading already set in y.
                y.Name = ReportHelpers.SoftwareName

            End If
        End If
        ' y is returned as filled. An unmatched code or setting gives empty strings and Order 0,
        ' so the caller should check for that before using the result.
        Return y
    End Function
End Module
End Namespace

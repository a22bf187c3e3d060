Imports AsbestosReportTools

Namespace App.Dialogs
Partial Module MessageBuilder
    ''' <summary>
    ''' Maps a numeric placeholder code to report wording for the style held in
    ''' ReportHelpers.ReportStyle. Codes with a Case below get wording for one of two styles, and
    ''' all other codes are passed to GetMessage. This body only reads code and never assigns it.
    ''' </summary>
    Function ResolveStatusText(ByRef code As String) As String
            ' retString is the only value handed back to the caller. Each simple Case either
            ' overwrites it in one branch or leaves it at its starting value. Cases 7 and 15 copy
            ' wordString into it, and Case Else replaces it with GetMessage's answer, so whatever
            ' it holds when Select Case ends is the result.
            Dim retString As String
            ' wordString is scratch text read only by Cases 7 and 15. They fill it inside their
            ' style tests and copy it into retString afterwards. No other Case reads or writes it,
            ' so its value never carries into another code's result within one call.
            Dim wordString As String
            ' Both results start empty because Cases 7 and 15 copy wordString into retString even
            ' when no branch assigned it. A handled code therefore returns an empty string, not
            ' Nothing, when the style is not recognised.
            wordString = ""
            ' Of all possible codes, 92 have a Case below: 1 to 5, 7, 8, 10, 11, 13, 14, 15, 163,
            ' 164, 167 to 176, 240, 243, 248, 261, 290 and 312 to 374. Only for those does this
            ' starting value matter, because every other code takes GetMessage's result instead.
            retString = ""


            ' The String code is compared against Integer Case values, so the comparison is
            ' numeric and "7" and "07" both select Case 7. Text that does not convert to a number
            ' raises an exception at the first Case, before Case Else is reached, so callers must
            ' pass numeric text.
            Select Case code
                ' Every case below follows one pattern. ReportStyle is compared with two table
                ' entries, and the first match picks that style's wording. A style matching
                ' neither entry leaves retString empty, and that empty string is returned; the
                ' code is not passed on to GetMessage. If both entries ever held the same text,
                ' only the first branch could run.
                Case 1
                    ' ReportStyle is matched as a whole string with =, so the outcome follows the
                    ' module's Option Compare setting. A style carrying an extra space or
                    ' different wording matches neither entry. In Visual Basic, a ReportStyle of
                    ' Nothing compares equal to an empty string.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(183278) Then
                        ' Traced: with ReportStyle equal to entry 183278, code "1" sets retString
                        ' to entry 183286 and the ElseIf is skipped. Because Select Case never
                        ' falls through, control then goes straight to the Return with that
                        ' wording.
                        retString = StringResources.StringTable.GetString(183286)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(183300) Then
                        ' In every two-branch Case that returns table wording, the result entry's
                        ' number is the compared style entry's number plus 8, as with 183300 and
                        ' 183308 here. That spacing helps pair a style test with its wording when
                        ' editing the table.
                        retString = StringResources.StringTable.GetString(183308)
                    End If
                ' Each case compares against its own pair of style entries rather than a shared
                ' pair. A style name must therefore be present under every case's entries for each
                ' code to produce wording.
                Case 2
                    ' The style entries are fetched from StringTable afresh inside each Case on
                    ' every call, and this body keeps no copy of them between calls or between
                    ' Cases.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(183320) Then
                        ' A simple Case like this makes at most three table lookups per call. It
                        ' makes two when the first style matches (its comparison and its wording),
                        ' three when the second matches, and two when neither matches.
                        retString = StringResources.StringTable.GetString(183328)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(183344) Then
                        ' Traced: ReportStyle equal to entry 183344 gives entry 183352 for code
                        ' "2". By then the comparison with entry 183320 has already failed and
                        ' cost one lookup.
                        retString = StringResources.StringTable.GetString(183352)
                    End If
                ' Cases are tried from the top, so code "3" is compared with Cases 1 and 2 before
                ' it matches here. A code near the end, such as "374", is compared with every
                ' earlier Case value first.
                Case 3
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(183368) Then
                        ' Traced for code "3": a style equal to entry 183368 gives entry 183376, a
                        ' style equal to entry 183396 gives entry 183404, and any other style
                        ' leaves the empty starting value.
                        retString = StringResources.StringTable.GetString(183376)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(183396) Then
                        retString = StringResources.StringTable.GetString(183404)
                    End If
                ' Codes 1 to 5 form the first unbroken run of simple Cases and differ only in
                ' their four table entries. A new code of this kind needs the same shape, with its
                ' own two style entries and two wording entries.
                Case 4
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(183426) Then
                        retString = StringResources.StringTable.GetString(183434)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(183464) Then
                        ' Traced for code "4": a ReportStyle equal to entry 183464 but not to
                        ' entry 183426 gives entry 183472.
                        retString = StringResources.StringTable.GetString(183472)
                    End If
                Case 5
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(183488) Then
                        retString = StringResources.StringTable.GetString(183496)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(183510) Then
                        retString = StringResources.StringTable.GetString(183518)
                    End If
                ' Code 6 has no Case here and is answered by GetMessage.
                Case 7
                    ' Both styles take PremisesText here. The style test only decides whether that
                    ' text is used at all, so an unrecognised style gives an empty result, the
                    ' same as for the other codes.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(183536) Then
                        ' PremisesText is read at the moment of the call, so code "7" reflects
                        ' whatever ReportHelpers holds then. A later change to PremisesText does
                        ' not alter a string already returned, and no table entry supplies wording
                        ' for this code.
                        wordString = ReportHelpers.PremisesText
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(183544) Then
                        wordString = ReportHelpers.PremisesText
                    End If
                    ' The assignment comes after both branches, so an unrecognised style still
                    ' yields the empty starting value rather than leaving retString unset.
                    retString = wordString


                ' Code "8" follows the simple shape. With ReportStyle matching entry 183568 rather
                ' than entry 183552 it returns entry 183576, and with neither it returns the empty
                ' starting value.
                Case 8
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(183552) Then
                        retString = StringResources.StringTable.GetString(183560)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(183568) Then
                        retString = StringResources.StringTable.GetString(183576)
                    End If
                ' Code 9 has no Case here and is answered by GetMessage.
                Case 10
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(183586) Then
                        ' Traced for code "10": a ReportStyle equal to entry 183586 returns entry
                        ' 183594. Only when that test fails is entry 183670 fetched and compared.
                        retString = StringResources.StringTable.GetString(183594)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(183670) Then
                        retString = StringResources.StringTable.GetString(183678)
                    End If
                Case 11
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(183770) Then
                        retString = StringResources.StringTable.GetString(183778)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(183818) Then
                        retString = StringResources.StringTable.GetString(183826)
                    End If
                ' Code 12 has no Case here and is answered by GetMessage.
                Case 13
                    ' Traced for code "13": a ReportStyle equal to entry 183912 gives entry
                    ' 183920, reached after one failed comparison with entry 183860.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(183860) Then
                        retString = StringResources.StringTable.GetString(183868)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(183912) Then
                        retString = StringResources.StringTable.GetString(183920)
                    End If
                Case 14
                    ' Code "14" is the last simple Case before Case 15, and Case 15 is the only
                    ' Case that reads TextValueAU or TextValueAY. No later Case reads either
                    ' value.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(183988) Then
                        retString = StringResources.StringTable.GetString(183996)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(184062) Then
                        retString = StringResources.StringTable.GetString(184070)
                    End If
                ' Unlike the other codes, this one builds its wording from lookup values. Both
                ' styles make the same three-way choice (blank, equal, or formatted sentence),
                ' each using its own table entries.
                Case 15
                    ' The style is tested once for this code and picks which of the two nested
                    ' blocks runs. Inside each block, TextValueAU, TextValueAY and CategoryText
                    ' are read from LookupTables.StaticTables at the time of the call.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(184102) Then
                        ' This test runs before the comparison with TextValueAY. A blank
                        ' TextValueAU therefore gets this wording even when TextValueAY is blank
                        ' too, and never the wording of the next branch.
                        If Trim$(LookupTables.StaticTables.TextValueAU) = StringResources.StringTable.GetString(184110) Or Trim$(LookupTables.StaticTables.TextValueAU) = "" Then
                            ' Traced: a TextValueAU of "   " trims to "" and takes this wording,
                            ' as does a TextValueAU whose trimmed text equals entry 184110. Visual
                            ' Basic's Or evaluates both sides, so Trim$ runs on TextValueAU twice
                            ' in this test even when the first side is already true.
                            wordString = StringResources.StringTable.GetString(184116)
                        ElseIf Trim$(LookupTables.StaticTables.TextValueAY) = Trim$(LookupTables.StaticTables.TextValueAU) Then
                            ' Both sides are trimmed before comparison. A non-blank TextValueAU
                            ' "12" and a TextValueAY " 12 " therefore count as equal and take this
                            ' wording, while "12" and "15" fall through to the built sentence.
                            ' TextValueAY is used only in these equality tests and never appears
                            ' in the returned text.
                            wordString = StringResources.StringTable.GetString(184178)
                        Else
                            ' The sentence is joined in a fixed order with no spaces added:
                            ' opening entry, then TextValueAU formatted with a table pattern, then
                            ' a joining entry, then one category word, then a closing entry. For
                            ' example, pieces A, F, B, C and D give "AFBCD", so any spacing has to
                            ' come from the table entries themselves.
                            wordString = StringResources.StringTable.GetString(184246) & Format$(LookupTables.StaticTables.TextValueAU, StringResources.StringTable.GetString(184282)) & StringResources.StringTable.GetString(184310)
                            ' Two category values share one word here. Any other category,
                            ' including an empty one, takes the final Else word, so a new category
                            ' needs its own branch to get different wording.
                            If LookupTables.StaticTables.CategoryText = StringResources.StringTable.GetString(184318) Or LookupTables.StaticTables.CategoryText = StringResources.StringTable.GetString(184324) Then
                                ' At this point wordString holds the opening entry, then
                                ' TextValueAU passed to Format$ as stored, then the joining entry.
                                ' TextValueAU goes to Format$ untrimmed, even though the tests
                                ' above used its trimmed form. This line adds the word shared by
                                ' the two category values.
                                wordString = wordString & StringResources.StringTable.GetString(184330)
                            ElseIf LookupTables.StaticTables.CategoryText = StringResources.StringTable.GetString(184340) Then
                                ' CategoryText is compared as stored, without Trim$, unlike
                                ' TextValueAU and TextValueAY. A category with a trailing space
                                ' therefore fails this test and the one above and gets the Else
                                ' word.
                                wordString = wordString & StringResources.StringTable.GetString(184346)
                            Else
                                ' Traced: a CategoryText equal to entry 184340 appends entry
                                ' 184346. A CategoryText equal to none of entries 184318, 184324
                                ' and 184340 appends entry 184352 here.
                                wordString = wordString & StringResources.StringTable.GetString(184352)
                            End If
                            ' The closing entry is added after the category word on every path of
                            ' this branch, so the category word always sits just before it.
                            wordString = wordString & StringResources.StringTable.GetString(184370)
                        End If
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(184398) Then
                        ' The second style repeats the same ordered checks as the first: blank
                        ' first, then equal values, then the built sentence.
                        If Trim$(LookupTables.StaticTables.TextValueAU) = StringResources.StringTable.GetString(184406) Or Trim$(LookupTables.StaticTables.TextValueAU) = "" Then
                            ' This style's blank test compares against entry 184406 rather than
                            ' entry 184110, so each style has its own blank entry besides the
                            ' empty string. Both styles run that check on the trimmed TextValueAU.
                            wordString = StringResources.StringTable.GetString(184412)
                        ElseIf Trim$(LookupTables.StaticTables.TextValueAY) = Trim$(LookupTables.StaticTables.TextValueAU) Then
                            ' Traced: a non-blank TextValueAU "8" and a TextValueAY "8 " trim to
                            ' the same text and return entry 184472. This path makes no Format$
                            ' call and no category lookup.
                            wordString = StringResources.StringTable.GetString(184472)
                        Else
                            ' The same join order as in the first style applies, with this style's
                            ' own opening, pattern and joining entries.
                            wordString = StringResources.StringTable.GetString(184530) & Format$(LookupTables.StaticTables.TextValueAU, StringResources.StringTable.GetString(184556)) & StringResources.StringTable.GetString(184584)
                            ' This style separates out only one category value. Every other
                            ' category, including the two that share a word in the first style,
                            ' takes the Else word.
                            If LookupTables.StaticTables.CategoryText = StringResources.StringTable.GetString(184592) Then
                                ' CategoryText is again compared untrimmed. One equal to entry
                                ' 184592 appends entry 184598 directly after the joining entry
                                ' 184584.
                                wordString = wordString & StringResources.StringTable.GetString(184598)
                            Else
                                ' Every other category appends entry 184604, so in this style the
                                ' built sentence has exactly two possible middle words, against
                                ' three in the first style.
                                wordString = wordString & StringResources.StringTable.GetString(184604)
                            End If
                            ' The sentence is complete only after this closing entry is added. It
                            ' is then copied into retString once, below, so the caller never
                            ' receives partly joined text.
                            wordString = wordString & StringResources.StringTable.GetString(184622)
                        End If
                    End If

                    ' A style matching neither branch leaves wordString at its empty starting
                    ' value, so this code then returns an empty string.
                    retString = wordString
                ' Codes 16 to 162 have no Case here and go to GetMessage.
                Case 163
                    ' Traced: code "163" with ReportStyle equal to entry 184652 returns entry
                    ' 184660. A code in the gap before this Case, such as "100", is compared with
                    ' this and every later Case value before it reaches Case Else.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(184652) Then
                        retString = StringResources.StringTable.GetString(184660)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(184690) Then
                        retString = StringResources.StringTable.GetString(184698)
                    End If
                Case 164
                    ' Traced for code "164": a ReportStyle equal to entry 184778 returns entry
                    ' 184786 after one failed comparison with entry 184730.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(184730) Then
                        retString = StringResources.StringTable.GetString(184738)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(184778) Then
                        retString = StringResources.StringTable.GetString(184786)
                    End If
                ' Codes 165 and 166 have no Case here and go to GetMessage.
                Case 167
                    ' Codes 167 to 176 form an unbroken run of ten Cases. All of them have the
                    ' simple two-style shape except 174, which tests CategoryText first.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(184830) Then
                        retString = StringResources.StringTable.GetString(184838)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(184918) Then
                        retString = StringResources.StringTable.GetString(184926)
                    End If
                Case 168
                    ' Traced for code "168": a ReportStyle equal to entry 185006 returns entry
                    ' 185014, and the second style entry is never fetched.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(185006) Then
                        retString = StringResources.StringTable.GetString(185014)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(185100) Then
                        retString = StringResources.StringTable.GetString(185108)
                    End If
                Case 169
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(185178) Then
                        retString = StringResources.StringTable.GetString(185186)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(185262) Then
                        retString = StringResources.StringTable.GetString(185270)
                    End If
                Case 170
                    ' Select Case never falls through in Visual Basic, so once code "170" sets
                    ' retString here, Case 171 and the rest are not tested.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(185358) Then
                        retString = StringResources.StringTable.GetString(185366)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(185414) Then
                        retString = StringResources.StringTable.GetString(185422)
                    End If
                Case 171
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(185474) Then
                        retString = StringResources.StringTable.GetString(185482)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(185498) Then
                        retString = StringResources.StringTable.GetString(185506)
                    End If
                Case 172
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(185524) Then
                        retString = StringResources.StringTable.GetString(185532)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(185578) Then
                        retString = StringResources.StringTable.GetString(185586)
                    End If
                Case 173
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(185636) Then
                        retString = StringResources.StringTable.GetString(185644)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(185696) Then
                        retString = StringResources.StringTable.GetString(185704)
                    End If
                ' The category is checked before the style, so this code has four possible texts,
                ' two for each style. An unrecognised style returns an empty string whichever
                ' category applies.
                Case 174
                    ' CategoryText is compared as stored, without Trim$, against entry 185758.
                    ' This test is evaluated even when ReportStyle will go on to match neither
                    ' style entry.
                    If LookupTables.StaticTables.CategoryText = StringResources.StringTable.GetString(185758) Then
                        ' Traced: a CategoryText equal to entry 185758 with ReportStyle equal to
                        ' entry 185764 gives entry 185772. With ReportStyle equal to entry 185784
                        ' instead, it gives entry 185792.
                        If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(185764) Then
                            retString = StringResources.StringTable.GetString(185772)
                        ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(185784) Then
                            retString = StringResources.StringTable.GetString(185792)
                        End If
                    Else
                        ' Any category other than entry 185758, including an empty one, comes
                        ' here. The style is then tested against a separate pair, entries 185804
                        ' and 185824, so a style has to appear in both pairs to get wording for
                        ' every category.
                        If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(185804) Then
                            retString = StringResources.StringTable.GetString(185812)
                        ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(185824) Then
                            ' Traced: a category other than entry 185758 with ReportStyle equal to
                            ' entry 185824 gives entry 185832.
                            retString = StringResources.StringTable.GetString(185832)
                        End If
                    End If
                Case 175
                    ' Traced for code "175": a ReportStyle equal to entry 185844 returns entry
                    ' 185852, and the comparison with entry 185882 is skipped.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(185844) Then
                        retString = StringResources.StringTable.GetString(185852)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(185882) Then
                        retString = StringResources.StringTable.GetString(185890)
                    End If
                Case 176
                    ' Code "176" closes the run that starts at 167. Code "177" matches no Case, so
                    ' its text goes to GetMessage unchanged.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(185924) Then
                        retString = StringResources.StringTable.GetString(185932)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186010) Then
                        retString = StringResources.StringTable.GetString(186018)
                    End If
                ' Between 177 and 311 only 240, 243, 248, 261 and 290 are handled here. Every
                ' other code in that span goes to GetMessage.
                Case 240
                    ' Traced: code "240" with ReportStyle equal to entry 186132 returns entry
                    ' 186140. Code "241" with the same style never reaches a style test here.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186098) Then
                        retString = StringResources.StringTable.GetString(186106)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186132) Then
                        retString = StringResources.StringTable.GetString(186140)
                    End If
                Case 243
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186168) Then
                        retString = StringResources.StringTable.GetString(186176)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186202) Then
                        retString = StringResources.StringTable.GetString(186210)
                    End If
                Case 248
                    ' Each isolated Case such as this one is independent of its neighbours.
                    ' Removing it would send code "248" to Case Else and GetMessage, since Case
                    ' Else takes any value that no Case lists.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186230) Then
                        retString = StringResources.StringTable.GetString(186238)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186288) Then
                        retString = StringResources.StringTable.GetString(186296)
                    End If
                Case 261
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186350) Then
                        retString = StringResources.StringTable.GetString(186358)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186382) Then
                        retString = StringResources.StringTable.GetString(186390)
                    End If
                Case 290
                    ' Traced for code "290": a ReportStyle equal to entry 186416 returns entry
                    ' 186424. The next handled code above it is 312.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186416) Then
                        retString = StringResources.StringTable.GetString(186424)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186440) Then
                        retString = StringResources.StringTable.GetString(186448)
                    End If
                ' Codes 312 to 374 form an unbroken run. Every code in that range is answered here
                ' and none of them reaches GetMessage, so any change to their wording belongs in
                ' this function.
                Case 312
                    ' Traced for code "312": a ReportStyle equal to entry 186498 returns entry
                    ' 186506 after the comparison with entry 186464 fails.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186464) Then
                        retString = StringResources.StringTable.GetString(186472)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186498) Then
                        retString = StringResources.StringTable.GetString(186506)
                    End If
                Case 313
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186532) Then
                        retString = StringResources.StringTable.GetString(186540)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186566) Then
                        retString = StringResources.StringTable.GetString(186574)
                    End If
                Case 314
                    ' If two Cases ever listed the same code, only the first in this list would
                    ' run, because Select Case stops at the first matching Case. Each code in this
                    ' run appears once.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186600) Then
                        retString = StringResources.StringTable.GetString(186608)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186634) Then
                        retString = StringResources.StringTable.GetString(186642)
                    End If
                Case 315
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186668) Then
                        retString = StringResources.StringTable.GetString(186676)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186700) Then
                        retString = StringResources.StringTable.GetString(186708)
                    End If
                Case 316
                    ' Traced for code "316": with ReportStyle equal to entry 186734, the function
                    ' returns entry 186742 without fetching entry 186764.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186734) Then
                        retString = StringResources.StringTable.GetString(186742)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186764) Then
                        retString = StringResources.StringTable.GetString(186772)
                    End If
                Case 317
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186794) Then
                        retString = StringResources.StringTable.GetString(186802)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186828) Then
                        retString = StringResources.StringTable.GetString(186836)
                    End If
                Case 318
                    ' Adding a new code means adding a Case with both style tests. A Case that
                    ' tested only one style would return the empty string for the other style
                    ' rather than GetMessage's text.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186864) Then
                        retString = StringResources.StringTable.GetString(186872)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186904) Then
                        retString = StringResources.StringTable.GetString(186912)
                    End If
                Case 319
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186946) Then
                        retString = StringResources.StringTable.GetString(186954)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(186982) Then
                        retString = StringResources.StringTable.GetString(186990)
                    End If
                Case 320
                    ' Traced for code "320": a ReportStyle equal to entry 187052 gives entry
                    ' 187060. Any style equal to neither that entry nor entry 187018 gives the
                    ' empty string.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187018) Then
                        retString = StringResources.StringTable.GetString(187026)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187052) Then
                        retString = StringResources.StringTable.GetString(187060)
                    End If
                Case 321
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187086) Then
                        retString = StringResources.StringTable.GetString(187094)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187116) Then
                        retString = StringResources.StringTable.GetString(187124)
                    End If
                Case 322
                    ' No handled Case calls GetMessage or calls back into this function. The cost
                    ' of a code in this run is therefore its Case comparisons plus at most three
                    ' table lookups.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187152) Then
                        retString = StringResources.StringTable.GetString(187160)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187182) Then
                        retString = StringResources.StringTable.GetString(187190)
                    End If
                Case 323
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187212) Then
                        retString = StringResources.StringTable.GetString(187220)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187258) Then
                        retString = StringResources.StringTable.GetString(187266)
                    End If
                Case 324
                    ' Traced for code "324": a ReportStyle equal to entry 187304 returns entry
                    ' 187312, and a ReportStyle equal to entry 187368 returns entry 187376.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187304) Then
                        retString = StringResources.StringTable.GetString(187312)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187368) Then
                        retString = StringResources.StringTable.GetString(187376)
                    End If
                Case 325
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187432) Then
                        retString = StringResources.StringTable.GetString(187440)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187496) Then
                        retString = StringResources.StringTable.GetString(187504)
                    End If
                Case 326
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187560) Then
                        retString = StringResources.StringTable.GetString(187568)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187614) Then
                        retString = StringResources.StringTable.GetString(187622)
                    End If
                Case 327
                    ' Traced for code "327": a ReportStyle equal to entry 187694 returns entry
                    ' 187702 after the first-style comparison with entry 187668 fails.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187668) Then
                        retString = StringResources.StringTable.GetString(187676)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187694) Then
                        retString = StringResources.StringTable.GetString(187702)
                    End If
                Case 328
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187720) Then
                        retString = StringResources.StringTable.GetString(187728)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187756) Then
                        retString = StringResources.StringTable.GetString(187764)
                    End If
                Case 329
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187792) Then
                        retString = StringResources.StringTable.GetString(187800)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187814) Then
                        retString = StringResources.StringTable.GetString(187822)
                    End If
                Case 330
                    ' Reordering these Cases would not change any result, since each code appears
                    ' once. It would change how many Case values a code is compared with before it
                    ' matches.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187838) Then
                        retString = StringResources.StringTable.GetString(187846)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187880) Then
                        retString = StringResources.StringTable.GetString(187888)
                    End If
                Case 331
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187922) Then
                        retString = StringResources.StringTable.GetString(187930)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187948) Then
                        retString = StringResources.StringTable.GetString(187956)
                    End If
                Case 332
                    ' Traced for code "332": a ReportStyle equal to entry 187974 returns entry
                    ' 187982.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187974) Then
                        retString = StringResources.StringTable.GetString(187982)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(187998) Then
                        retString = StringResources.StringTable.GetString(188006)
                    End If
                Case 333
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188022) Then
                        retString = StringResources.StringTable.GetString(188030)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188050) Then
                        retString = StringResources.StringTable.GetString(188058)
                    End If
                Case 334
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188078) Then
                        retString = StringResources.StringTable.GetString(188086)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188110) Then
                        retString = StringResources.StringTable.GetString(188118)
                    End If
                Case 335
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188142) Then
                        retString = StringResources.StringTable.GetString(188150)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188176) Then
                        retString = StringResources.StringTable.GetString(188184)
                    End If
                Case 336
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188210) Then
                        retString = StringResources.StringTable.GetString(188218)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188240) Then
                        retString = StringResources.StringTable.GetString(188248)
                    End If
                Case 337
                    ' Traced for code "337": a ReportStyle equal to entry 188300 returns entry
                    ' 188308.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188270) Then
                        retString = StringResources.StringTable.GetString(188278)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188300) Then
                        retString = StringResources.StringTable.GetString(188308)
                    End If
                Case 338
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188332) Then
                        retString = StringResources.StringTable.GetString(188340)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188362) Then
                        retString = StringResources.StringTable.GetString(188370)
                    End If
                Case 339
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188392) Then
                        retString = StringResources.StringTable.GetString(188400)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188424) Then
                        retString = StringResources.StringTable.GetString(188432)
                    End If
                Case 340
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188460) Then
                        retString = StringResources.StringTable.GetString(188468)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188498) Then
                        retString = StringResources.StringTable.GetString(188506)
                    End If
                Case 341
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188536) Then
                        retString = StringResources.StringTable.GetString(188544)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188582) Then
                        retString = StringResources.StringTable.GetString(188590)
                    End If
                Case 342
                    ' Traced for code "342": a ReportStyle equal to entry 188630 returns entry
                    ' 188638, and the ElseIf below is skipped.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188630) Then
                        retString = StringResources.StringTable.GetString(188638)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188658) Then
                        retString = StringResources.StringTable.GetString(188666)
                    End If
                Case 343
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188686) Then
                        retString = StringResources.StringTable.GetString(188694)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188726) Then
                        retString = StringResources.StringTable.GetString(188734)
                    End If
                Case 344
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188766) Then
                        retString = StringResources.StringTable.GetString(188774)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188814) Then
                        retString = StringResources.StringTable.GetString(188822)
                    End If
                Case 345
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188862) Then
                        retString = StringResources.StringTable.GetString(188870)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188912) Then
                        retString = StringResources.StringTable.GetString(188920)
                    End If
                Case 346
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(188964) Then
                        retString = StringResources.StringTable.GetString(188972)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(189020) Then
                        retString = StringResources.StringTable.GetString(189028)
                    End If
                Case 347
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(189076) Then
                        retString = StringResources.StringTable.GetString(189084)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(189124) Then
                        retString = StringResources.StringTable.GetString(189132)
                    End If
                Case 348
                    ' Traced for code "348": a ReportStyle equal to entry 189214 returns entry
                    ' 189222.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(189172) Then
                        retString = StringResources.StringTable.GetString(189180)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(189214) Then
                        retString = StringResources.StringTable.GetString(189222)
                    End If
                Case 349
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(189256) Then
                        retString = StringResources.StringTable.GetString(189264)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(189304) Then
                        retString = StringResources.StringTable.GetString(189312)
                    End If
                Case 350
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(189350) Then
                        retString = StringResources.StringTable.GetString(189358)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(189396) Then
                        retString = StringResources.StringTable.GetString(189404)
                    End If
                Case 351
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(189440) Then
                        retString = StringResources.StringTable.GetString(189448)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(189484) Then
                        retString = StringResources.StringTable.GetString(189492)
                    End If
                Case 352
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(189526) Then
                        retString = StringResources.StringTable.GetString(189534)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(189568) Then
                        retString = StringResources.StringTable.GetString(189576)
                    End If
                Case 353
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(189608) Then
                        retString = StringResources.StringTable.GetString(189616)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(189646) Then
                        retString = StringResources.StringTable.GetString(189654)
                    End If
                Case 354
                    ' Traced for code "354": a ReportStyle equal to entry 189684 returns entry
                    ' 189692, and a style equal to entry 189736 returns entry 189744.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(189684) Then
                        retString = StringResources.StringTable.GetString(189692)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(189736) Then
                        retString = StringResources.StringTable.GetString(189744)
                    End If
                Case 355
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(189786) Then
                        retString = StringResources.StringTable.GetString(189794)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(189832) Then
                        retString = StringResources.StringTable.GetString(189840)
                    End If
                Case 356
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(189876) Then
                        retString = StringResources.StringTable.GetString(189884)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(189932) Then
                        retString = StringResources.StringTable.GetString(189940)
                    End If
                Case 357
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(189986) Then
                        retString = StringResources.StringTable.GetString(189994)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(190044) Then
                        retString = StringResources.StringTable.GetString(190052)
                    End If
                Case 358
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(190100) Then
                        retString = StringResources.StringTable.GetString(190108)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(190162) Then
                        retString = StringResources.StringTable.GetString(190170)
                    End If
                Case 359
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(190222) Then
                        retString = StringResources.StringTable.GetString(190230)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(190270) Then
                        retString = StringResources.StringTable.GetString(190278)
                    End If
                Case 360
                    ' Traced for code "360": a ReportStyle equal to entry 190362 returns entry
                    ' 190370.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(190316) Then
                        retString = StringResources.StringTable.GetString(190324)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(190362) Then
                        retString = StringResources.StringTable.GetString(190370)
                    End If
                Case 361
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(190406) Then
                        retString = StringResources.StringTable.GetString(190414)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(190456) Then
                        retString = StringResources.StringTable.GetString(190464)
                    End If
                Case 362
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(190504) Then
                        retString = StringResources.StringTable.GetString(190512)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(190562) Then
                        retString = StringResources.StringTable.GetString(190570)
                    End If
                Case 363
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(190618) Then
                        retString = StringResources.StringTable.GetString(190626)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(190672) Then
                        retString = StringResources.StringTable.GetString(190680)
                    End If
                Case 364
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(190724) Then
                        retString = StringResources.StringTable.GetString(190732)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(190780) Then
                        retString = StringResources.StringTable.GetString(190788)
                    End If
                Case 365
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(190834) Then
                        retString = StringResources.StringTable.GetString(190842)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(190894) Then
                        retString = StringResources.StringTable.GetString(190902)
                    End If
                Case 366
                    ' Traced for code "366": a ReportStyle equal to entry 190952 returns entry
                    ' 190960.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(190952) Then
                        retString = StringResources.StringTable.GetString(190960)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(190996) Then
                        retString = StringResources.StringTable.GetString(191004)
                    End If
                Case 367
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(191040) Then
                        retString = StringResources.StringTable.GetString(191048)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(191082) Then
                        retString = StringResources.StringTable.GetString(191090)
                    End If
                Case 368
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(191124) Then
                        retString = StringResources.StringTable.GetString(191132)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(191204) Then
                        retString = StringResources.StringTable.GetString(191212)
                    End If
                Case 369
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(191280) Then
                        retString = StringResources.StringTable.GetString(191288)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(191326) Then
                        retString = StringResources.StringTable.GetString(191334)
                    End If
                Case 370
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(191372) Then
                        retString = StringResources.StringTable.GetString(191380)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(191406) Then
                        retString = StringResources.StringTable.GetString(191414)
                    End If
                Case 371
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(191440) Then
                        retString = StringResources.StringTable.GetString(191448)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(191464) Then
                        retString = StringResources.StringTable.GetString(191472)
                    End If
                Case 372
                    ' Traced for code "372": a ReportStyle equal to entry 191516 returns entry
                    ' 191524.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(191488) Then
                        retString = StringResources.StringTable.GetString(191496)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(191516) Then
                        retString = StringResources.StringTable.GetString(191524)
                    End If
                Case 373
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(191544) Then
                        retString = StringResources.StringTable.GetString(191552)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(191568) Then
                        retString = StringResources.StringTable.GetString(191576)
                    End If
                Case 374
                    ' Code "374" is the highest value with a Case, so "375" and above, "0" and
                    ' negative codes all reach Case Else. It is also the last Case compared, so it
                    ' is reached only after every earlier Case value fails to match.
                    If ReportHelpers.ReportStyle = StringResources.StringTable.GetString(191592) Then
                        retString = StringResources.StringTable.GetString(191600)
                    ElseIf ReportHelpers.ReportStyle = StringResources.StringTable.GetString(191636) Then
                        retString = StringResources.StringTable.GetString(191644)
                    End If
                ' Only codes without a Case above reach this branch. A handled code with an
                ' unrecognised style does not fall through to it.
                Case Else
                    ' Traced: code "016" matches no Case, since 16 has none, so GetMessage
                    ' receives the text "016" exactly as the caller passed it, not a normalised
                    ' number. Its answer replaces the empty starting value whole.
                    retString = GetMessage(code)
            End Select

            ' For handled codes the result is always a String, empty when the style is not
            ' recognised. For other codes it is whatever GetMessage returns.
            Return retString
    End Function
End Module
End Namespace

Imports AsbestosReportTools

Namespace App.Dialogs
Partial Module MessageBuilder
    ''' <summary>
    ''' Maps a question number and the current ReportHelpers.Answer (plus ReportHelpers.Detail for
    ''' item 390) to the sentence printed in the report. The answer and remark come from shared
    ''' state, not parameters, so they must already hold the values for itemNo when this is called.
    ''' itemNo is ByRef but is never assigned here, so the caller's variable is left unchanged.
    ''' </summary>
    Function GetMessage(ByRef itemNo As Integer) As String
        ' The function name doubles as the result variable. Starting it at "" means an unlisted
        ' item number, or an answer that matches neither expected string for a listed item, yields
        ' an empty string rather than Nothing.
        GetMessage = ""
        ' Only item 530 uses this buffer. It is declared up front so that branch can build its
        ' text in pieces.
        Dim Custom As String = ""
        ' Each listed item compares the answer against two table strings and keeps the first
        ' match, so if both strings were equal the second branch could never be taken. The =
        ' comparison follows the file's Option Compare setting, which decides whether case
        ' matters. Item numbers are not contiguous: numbers in the gaps, such as 391 to 454, fall
        ' through to the empty result.
        If itemNo = 375 Then
            ' For item 375 the first test wins: when ReportHelpers.Answer equals table string
            ' 191674 the result is table string 191682, and the ElseIf is never evaluated. Any
            ' other answer is tried against 191702. If that fails too, the result stays the empty
            ' string set at the top.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(191674) Then
                ' Assigning to the function name does not leave the function. Control drops to the
                ' End If that closes the itemNo chain, skips every other item test and reaches the
                ' Return at the bottom. Any code inserted between that End If and the Return would
                ' therefore also run for this item.
                GetMessage = StringTable.StringTable.GetString(191682)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(191702) Then
                ' GetString is only called here once the first comparison has failed. For item 375
                ' that means two lookups when the first answer matches, three when the second one
                ' matches, and two when neither does.
                GetMessage = StringTable.StringTable.GetString(191710)
            End If
        ElseIf itemNo = 376 Then
            ' ReportHelpers.Answer is compared exactly as stored, with no Trim or UCase. A stray
            ' leading or trailing space in the answer makes both tests fail, and item 376 returns
            ' the empty string. The 390 block normalises only the remark, never the answer.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(191730) Then
                GetMessage = StringTable.StringTable.GetString(191738)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(191758) Then
                GetMessage = StringTable.StringTable.GetString(191766)
            End If
        ElseIf itemNo = 377 Then
            ' If ReportHelpers.Answer is Nothing, the Visual Basic string = operator treats it as
            ' an empty string, so this test and the ElseIf below compare normally instead of
            ' throwing.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(191786) Then
                GetMessage = StringTable.StringTable.GetString(191794)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(191816) Then
                GetMessage = StringTable.StringTable.GetString(191824)
            End If
        ElseIf itemNo = 378 Then
            ' Worked example for item 378: an answer equal to table string 191874 fails the test
            ' against 191846, passes the ElseIf, and the result becomes table string 191882. The
            ' pairing is positional, so swapping the two result IDs would swap the sentences
            ' printed for the two answers.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(191846) Then
                GetMessage = StringTable.StringTable.GetString(191854)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(191874) Then
                GetMessage = StringTable.StringTable.GetString(191882)
            End If
        ElseIf itemNo = 379 Then
            ' Every plain item block has this shape, so a new item is added as another ElseIf with
            ' its own answer and sentence IDs. Where it sits in the chain does not matter for a
            ' new number. A second block for a number already listed would never run, because the
            ' first matching itemNo test takes the whole chain.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(191902) Then
                GetMessage = StringTable.StringTable.GetString(191910)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(191934) Then
                GetMessage = StringTable.StringTable.GetString(191942)
            End If
        ElseIf itemNo = 380 Then
            ' The itemNo tests are Integer comparisons made top to bottom, and GetString is only
            ' called inside the chosen block. Asking for item 775 therefore walks every earlier
            ' itemNo test but performs table lookups only for 775.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(191966) Then
                GetMessage = StringTable.StringTable.GetString(191974)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(191988) Then
                GetMessage = StringTable.StringTable.GetString(191996)
            End If
        ElseIf itemNo = 381 Then
            ' This method holds only table IDs. Whatever GetString returns for 192010 and 192036
            ' is what the answer is compared with, so a change to either table entry changes which
            ' answers item 381 recognises, with no edit here.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(192010) Then
                GetMessage = StringTable.StringTable.GetString(192018)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(192036) Then
                GetMessage = StringTable.StringTable.GetString(192044)
            End If
        ElseIf itemNo = 382 Then
            ' There is no error handling in this method. If GetString raises an exception for any
            ' ID in this block, it propagates to the caller and the empty string set at the top is
            ' not returned.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(192062) Then
                GetMessage = StringTable.StringTable.GetString(192070)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(192098) Then
                GetMessage = StringTable.StringTable.GetString(192106)
            End If
        ElseIf itemNo = 383 Then
            ' itemNo is checked before the answer, so two items whose answer strings happen to be
            ' equal still lead to their own sentences. For item 383 only 192134 and 192174 are
            ' ever consulted.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(192134) Then
                GetMessage = StringTable.StringTable.GetString(192142)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(192174) Then
                GetMessage = StringTable.StringTable.GetString(192182)
            End If
        ElseIf itemNo = 384 Then
            ' Because itemNo is ByRef, a caller may pass a literal such as 384. Visual Basic then
            ' passes a temporary, and since the method never writes to itemNo, the call behaves as
            ' if it were ByVal.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(192214) Then
                GetMessage = StringTable.StringTable.GetString(192222)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(192252) Then
                GetMessage = StringTable.StringTable.GetString(192260)
            End If
        ElseIf itemNo = 385 Then
            ' The result for item 385 is a single table string with nothing joined to it, so its
            ' spacing and punctuation are exactly what the table holds. Only item 390 appends the
            ' remark, and only items 530 and 618 build text from more than one table string.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(192286) Then
                GetMessage = StringTable.StringTable.GetString(192294)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(192314) Then
                GetMessage = StringTable.StringTable.GetString(192322)
            End If
        ElseIf itemNo = 386 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(192342) Then
                GetMessage = StringTable.StringTable.GetString(192350)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(192368) Then
                GetMessage = StringTable.StringTable.GetString(192376)
            End If
        ElseIf itemNo = 387 Then
            ' The = test compares whole strings, not prefixes. An answer that merely starts with
            ' table string 192394 does not match item 387, unlike the prefix tests used on the
            ' remark in the 390 block.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(192394) Then
                GetMessage = StringTable.StringTable.GetString(192402)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(192436) Then
                GetMessage = StringTable.StringTable.GetString(192444)
            End If
        ElseIf itemNo = 388 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(192478) Then
                GetMessage = StringTable.StringTable.GetString(192486)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(192526) Then
                GetMessage = StringTable.StringTable.GetString(192534)
            End If
        ElseIf itemNo = 389 Then
            ' Item 389 ends the unbroken run that began at 375; every number from 375 through 390
            ' has its own block.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(192574) Then
                GetMessage = StringTable.StringTable.GetString(192582)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(192598) Then
                GetMessage = StringTable.StringTable.GetString(192606)
            End If
        ElseIf itemNo = 390 Then
            ' Item 390 is the only one that also reads the free-text remark. It chooses a sentence
            ' from the remark's first three or four characters.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(192620) Then

                ' Trim runs before Left, so leading spaces do not shift the prefix. Only the
                ' prefix is upper-cased; any text appended below keeps the surveyor's own casing.
                ' The tests run top to bottom, so a four-character key that starts with an earlier
                ' three-character key would never be reached. A remark shorter than the prefix
                ' length is compared whole. A missing remark becomes "" through Trim, so it falls
                ' to the Else branch.
                If UCase(Left(Trim(ReportHelpers.Detail), 3)) = StringTable.StringTable.GetString(192628) Then
                    ' Mid from position 4 drops the three characters just matched and appends the
                    ' rest. For example, with a three-letter key matched, the trimmed remark "XYZ
                    ' north wall" gives the table sentence followed by " north wall". The space
                    ' after the prefix is kept because only the whole remark was trimmed.
                    GetMessage = StringTable.StringTable.GetString(192638) & Mid(Trim(ReportHelpers.Detail), 4)
                ElseIf UCase(Left(Trim(ReportHelpers.Detail), 3)) = StringTable.StringTable.GetString(192658) Then
                    ' With answer 192620 and a remark whose upper-cased first three characters
                    ' equal table string 192658, the result is table string 192668 alone. Unlike
                    ' the first prefix branch, the rest of the remark is dropped here, so text
                    ' after the prefix never reaches the report.
                    GetMessage = StringTable.StringTable.GetString(192668)
                ElseIf UCase(Left(Trim(ReportHelpers.Detail), 4)) = StringTable.StringTable.GetString(192696) Then
                    ' Worked example: a remark of "  abcd wall" is trimmed to "abcd wall", Left
                    ' takes "abcd" and UCase gives "ABCD", which is compared with table string
                    ' 192696. This test only runs after both earlier three-character tests failed
                    ' on "ABC". A match yields 192708 with no remark appended.
                    GetMessage = StringTable.StringTable.GetString(192708)
                ElseIf UCase(Left(Trim(ReportHelpers.Detail), 3)) = StringTable.StringTable.GetString(192742) Then
                    ' This three-character key is tested after the four-character one, so a remark
                    ' that would satisfy both only ever gets 192708. A match here gives 192752
                    ' with the remark dropped; failing it sends the remark to the Else branch.
                    GetMessage = StringTable.StringTable.GetString(192752)
                Else
                    ' No known prefix matched, so the whole trimmed remark is appended unchanged.
                    ' An empty remark leaves just the table sentence.
                    GetMessage = StringTable.StringTable.GetString(192794) & Trim(ReportHelpers.Detail)
                End If

            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(192814) Then

                ' The same prefix rules apply for the other answer. Here none of the prefix
                ' branches appends any of the remark; only the fallback below does. Two of these
                ' keys are four characters long, and again the earlier test wins if keys overlap.
                If UCase(Left(Trim(ReportHelpers.Detail), 3)) = StringTable.StringTable.GetString(192822) Then
                    ' For the second 390 answer, the remark prefix is upper-cased but the table
                    ' keys are compared as stored. Under case-sensitive comparison, a key
                    ' containing lower-case letters could never match. A match on 192822 gives
                    ' 192832 without any of the remark.
                    GetMessage = StringTable.StringTable.GetString(192832)
                ElseIf UCase(Left(Trim(ReportHelpers.Detail), 4)) = StringTable.StringTable.GetString(192852) Then
                    ' Trim, Left and UCase are recomputed at every ElseIf, but Detail is not
                    ' changed between tests. Each test therefore sees the same normalised text,
                    ' and the order of the tests alone decides the outcome.
                    GetMessage = StringTable.StringTable.GetString(192864)
                ElseIf UCase(Left(Trim(ReportHelpers.Detail), 4)) = StringTable.StringTable.GetString(192886) Then
                    ' Worked example: for a trimmed remark "pqrs gap", "PQR" fails against 192822
                    ' and "PQRS" fails against 192852. If "PQRS" equals 192886, the result is
                    ' table string 192898. A remark failing all three falls to the Else and is
                    ' appended whole.
                    GetMessage = StringTable.StringTable.GetString(192898)
                Else
                    ' The fallback appends the full trimmed remark. If the answer matches neither
                    ' 390 string, the remark is never looked at and the result stays "".
                    GetMessage = StringTable.StringTable.GetString(192920) & Trim(ReportHelpers.Detail)
                End If

            End If
        ElseIf itemNo = 455 Then
            ' Item 455 has the same two-test shape: 192934 leads to 192942 and 192978 to 192986.
            ' ReportHelpers.Detail is not read for this or any later item.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(192934) Then
                GetMessage = StringTable.StringTable.GetString(192942)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(192978) Then
                GetMessage = StringTable.StringTable.GetString(192986)
            End If
        ElseIf itemNo = 456 Then
            ' Worked example for item 456: an answer matching table string 193104 fails against
            ' 193018 first, then sets the result to 193112.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(193018) Then
                GetMessage = StringTable.StringTable.GetString(193026)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(193104) Then
                GetMessage = StringTable.StringTable.GetString(193112)
            End If
        ElseIf itemNo = 457 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(193186) Then
                GetMessage = StringTable.StringTable.GetString(193194)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(193242) Then
                GetMessage = StringTable.StringTable.GetString(193250)
            End If
        ElseIf itemNo = 458 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(193312) Then
                GetMessage = StringTable.StringTable.GetString(193320)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(193358) Then
                GetMessage = StringTable.StringTable.GetString(193366)
            End If
        ElseIf itemNo = 459 Then
            ' Item 459 closes the run 455 through 459; each of these five items takes its sentence
            ' from the answer alone.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(193406) Then
                GetMessage = StringTable.StringTable.GetString(193414)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(193448) Then
                GetMessage = StringTable.StringTable.GetString(193456)
            End If
        ElseIf itemNo = 517 Then
            ' Item 517 follows 459 directly, so item numbers 460 through 516 match no test and
            ' return the empty string whatever the answer.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(193490) Then
                GetMessage = StringTable.StringTable.GetString(193498)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(193530) Then
                GetMessage = StringTable.StringTable.GetString(193538)
            End If
        ElseIf itemNo = 518 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(193574) Then
                GetMessage = StringTable.StringTable.GetString(193582)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(193614) Then
                GetMessage = StringTable.StringTable.GetString(193622)
            End If
        ElseIf itemNo = 521 Then
            ' Item 521 follows 518, so 519 and 520 are not listed and return the empty string.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(193660) Then
                GetMessage = StringTable.StringTable.GetString(193668)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(193694) Then
                GetMessage = StringTable.StringTable.GetString(193702)
            End If
        ElseIf itemNo = 522 Then
            ' An answer recorded for a different question is compared here only against 193728 and
            ' 193770. Unless it equals one of them, item 522 prints nothing.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(193728) Then
                GetMessage = StringTable.StringTable.GetString(193736)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(193770) Then
                GetMessage = StringTable.StringTable.GetString(193778)
            End If
        ElseIf itemNo = 523 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(193812) Then
                GetMessage = StringTable.StringTable.GetString(193820)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(193834) Then
                GetMessage = StringTable.StringTable.GetString(193842)
            End If
        ElseIf itemNo = 529 Then
            ' Item 529 follows 523, so 524 through 528 are not listed and return the empty string.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(193856) Then
                GetMessage = StringTable.StringTable.GetString(193864)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(193894) Then
                GetMessage = StringTable.StringTable.GetString(193902)
            End If
        ElseIf itemNo = 530 Then
            ' For item 530 the answer test only chooses which pieces go into Custom. GetMessage
            ' itself is not touched inside this If; it is set once, after End If, from Custom.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(193934) Then
                ' Item 530 prints a long passage stored as consecutive table pieces. They are
                ' concatenated in this exact order, so reordering or dropping a line changes the
                ' printed text. No separator is added between pieces, so any spacing or line
                ' breaks must already be inside the table strings.
                Custom = StringTable.StringTable.GetString(193942)
                ' The first answer joins thirteen pieces: 193942 above plus the twelve appended
                ' here. Each & builds a new string from everything joined so far plus the next
                ' piece, so the final text is the pieces end to end.
                Custom = Custom & StringTable.StringTable.GetString(194022)
                Custom = Custom & StringTable.StringTable.GetString(194068)
                Custom = Custom & StringTable.StringTable.GetString(194080)
                Custom = Custom & StringTable.StringTable.GetString(194190)
                Custom = Custom & StringTable.StringTable.GetString(194286)
                ' If GetString returned Nothing for one of these IDs, & would treat it as an empty
                ' string and the join would continue without that piece rather than fail.
                Custom = Custom & StringTable.StringTable.GetString(194298)
                Custom = Custom & StringTable.StringTable.GetString(194414)
                Custom = Custom & StringTable.StringTable.GetString(194426)
                Custom = Custom & StringTable.StringTable.GetString(194600)
                Custom = Custom & StringTable.StringTable.GetString(194612)
                Custom = Custom & StringTable.StringTable.GetString(194720)
                ' This is the last piece for the first answer. The If ends after it, so Custom
                ' holds the complete passage when the assignment below the End If copies it to
                ' GetMessage.
                Custom = Custom & StringTable.StringTable.GetString(194732)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(194822) Then
                ' The other answer uses its own, longer run of pieces under the same rules: fixed
                ' order and no added separators.
                Custom = StringTable.StringTable.GetString(194830)
                ' The second answer joins fifteen pieces: 194830 above plus the fourteen appended
                ' here, with no separators, as for the first answer.
                Custom = Custom & StringTable.StringTable.GetString(194910)
                Custom = Custom & StringTable.StringTable.GetString(194948)
                Custom = Custom & StringTable.StringTable.GetString(194960)
                Custom = Custom & StringTable.StringTable.GetString(195070)
                Custom = Custom & StringTable.StringTable.GetString(195118)
                Custom = Custom & StringTable.StringTable.GetString(195130)
                Custom = Custom & StringTable.StringTable.GetString(195216)
                Custom = Custom & StringTable.StringTable.GetString(195228)
                Custom = Custom & StringTable.StringTable.GetString(195334)
                Custom = Custom & StringTable.StringTable.GetString(195428)
                Custom = Custom & StringTable.StringTable.GetString(195488)
                Custom = Custom & StringTable.StringTable.GetString(195500)
                Custom = Custom & StringTable.StringTable.GetString(195612)
                ' This is the last of the fifteen pieces. Custom is declared inside the function
                ' and starts as an empty string on every call, so a passage built by an earlier
                ' call never carries over.
                Custom = Custom & StringTable.StringTable.GetString(195624)
            End If
            ' This assignment sits outside the If. When the answer matches neither 530 string, the
            ' result is the still-empty Custom, which gives "".
            GetMessage = Custom

        ElseIf itemNo = 531 Then
            ' Item 531 is back to the plain shape: GetMessage is assigned directly from the table
            ' and Custom is left unused.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(195718) Then
                GetMessage = StringTable.StringTable.GetString(195726)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(195772) Then
                GetMessage = StringTable.StringTable.GetString(195780)
            End If
        ElseIf itemNo = 532 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(195816) Then
                GetMessage = StringTable.StringTable.GetString(195824)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(195874) Then
                GetMessage = StringTable.StringTable.GetString(195882)
            End If

        ElseIf itemNo = 533 Then
            ' Items 531 through 535 are consecutive. For each, a match sets GetMessage directly
            ' and a miss leaves it empty, so none of them falls back to a default sentence.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(195930) Then
                GetMessage = StringTable.StringTable.GetString(195938)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(195946) Then
                GetMessage = StringTable.StringTable.GetString(195954)
            End If
        ElseIf itemNo = 534 Then
            ' Worked example for item 534: an answer equal to table string 195962 gives 195970,
            ' and an answer equal to 195980 gives 195988.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(195962) Then
                GetMessage = StringTable.StringTable.GetString(195970)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(195980) Then
                GetMessage = StringTable.StringTable.GetString(195988)
            End If
        ElseIf itemNo = 535 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(195996) Then
                GetMessage = StringTable.StringTable.GetString(196004)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(196056) Then
                GetMessage = StringTable.StringTable.GetString(196064)
            End If
        ElseIf itemNo = 549 Then
            ' Item 549 follows 535, so 536 through 548 are not listed and return the empty string.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(196120) Then
                GetMessage = StringTable.StringTable.GetString(196128)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(196152) Then
                GetMessage = StringTable.StringTable.GetString(196160)
            End If
        ElseIf itemNo = 550 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(196180) Then
                GetMessage = StringTable.StringTable.GetString(196188)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(196212) Then
                GetMessage = StringTable.StringTable.GetString(196220)
            End If
        ElseIf itemNo = 551 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(196244) Then
                GetMessage = StringTable.StringTable.GetString(196252)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(196276) Then
                GetMessage = StringTable.StringTable.GetString(196284)
            End If
        ElseIf itemNo = 577 Then
            ' Item 577 follows 551, so 552 through 576 are not listed and return the empty string.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(196308) Then
                GetMessage = StringTable.StringTable.GetString(196316)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(196346) Then
                GetMessage = StringTable.StringTable.GetString(196354)
            End If

        ElseIf itemNo = 578 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(196384) Then
                GetMessage = StringTable.StringTable.GetString(196392)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(196424) Then
                GetMessage = StringTable.StringTable.GetString(196432)
            End If
        ElseIf itemNo = 579 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(196464) Then
                GetMessage = StringTable.StringTable.GetString(196472)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(196498) Then
                GetMessage = StringTable.StringTable.GetString(196506)
            End If
        ElseIf itemNo = 580 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(196532) Then
                GetMessage = StringTable.StringTable.GetString(196540)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(196572) Then
                GetMessage = StringTable.StringTable.GetString(196580)
            End If
        ElseIf itemNo = 581 Then
            ' Worked example for item 581: an answer equal to table string 196674 fails against
            ' 196612, matches the ElseIf, and the result is table string 196682.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(196612) Then
                GetMessage = StringTable.StringTable.GetString(196620)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(196674) Then
                GetMessage = StringTable.StringTable.GetString(196682)
            End If
        ElseIf itemNo = 582 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(196720) Then
                GetMessage = StringTable.StringTable.GetString(196728)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(196768) Then
                GetMessage = StringTable.StringTable.GetString(196776)
            End If
        ElseIf itemNo = 583 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(196814) Then
                GetMessage = StringTable.StringTable.GetString(196822)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(196868) Then
                GetMessage = StringTable.StringTable.GetString(196876)
            End If
        ElseIf itemNo = 584 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(196920) Then
                ' Worked example for item 584 with an answer that equals neither 196920 nor
                ' 196998: both tests fail, nothing is assigned, and the Return hands back the
                ' empty string from the first line.
                GetMessage = StringTable.StringTable.GetString(196928)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(196998) Then
                GetMessage = StringTable.StringTable.GetString(197006)
            End If
        ElseIf itemNo = 585 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(197076) Then
                GetMessage = StringTable.StringTable.GetString(197084)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(197102) Then
                GetMessage = StringTable.StringTable.GetString(197110)
            End If
        ElseIf itemNo = 586 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(197128) Then
                GetMessage = StringTable.StringTable.GetString(197136)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(197160) Then
                GetMessage = StringTable.StringTable.GetString(197168)
            End If
        ElseIf itemNo = 587 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(197190) Then
                GetMessage = StringTable.StringTable.GetString(197198)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(197224) Then
                GetMessage = StringTable.StringTable.GetString(197232)
            End If

        ElseIf itemNo = 588 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(197262) Then
                GetMessage = StringTable.StringTable.GetString(197270)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(197312) Then
                GetMessage = StringTable.StringTable.GetString(197320)
            End If
        ElseIf itemNo = 589 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(197366) Then
                GetMessage = StringTable.StringTable.GetString(197374)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(197398) Then
                GetMessage = StringTable.StringTable.GetString(197406)
            End If
        ElseIf itemNo = 590 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(197434) Then
                GetMessage = StringTable.StringTable.GetString(197442)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(197488) Then
                GetMessage = StringTable.StringTable.GetString(197496)
            End If
        ElseIf itemNo = 591 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(197538) Then
                GetMessage = StringTable.StringTable.GetString(197546)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(197576) Then
                GetMessage = StringTable.StringTable.GetString(197584)
            End If
        ElseIf itemNo = 592 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(197616) Then
                GetMessage = StringTable.StringTable.GetString(197624)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(197658) Then
                GetMessage = StringTable.StringTable.GetString(197666)
            End If
        ElseIf itemNo = 593 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(197700) Then
                GetMessage = StringTable.StringTable.GetString(197708)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(197746) Then
                GetMessage = StringTable.StringTable.GetString(197754)
            End If
        ElseIf itemNo = 594 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(197792) Then
                GetMessage = StringTable.StringTable.GetString(197800)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(197828) Then
                GetMessage = StringTable.StringTable.GetString(197836)
            End If
        ElseIf itemNo = 595 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(197864) Then
                GetMessage = StringTable.StringTable.GetString(197872)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(197900) Then
                GetMessage = StringTable.StringTable.GetString(197908)
            End If
        ElseIf itemNo = 596 Then
            ' GetString is called again on every call to this method, and nothing is cached here
            ' between calls, so repeated calls for item 596 repeat the same lookups.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(197936) Then
                GetMessage = StringTable.StringTable.GetString(197944)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(197964) Then
                GetMessage = StringTable.StringTable.GetString(197972)
            End If
        ElseIf itemNo = 597 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(197992) Then
                GetMessage = StringTable.StringTable.GetString(198000)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(198018) Then
                GetMessage = StringTable.StringTable.GetString(198026)
            End If
        ElseIf itemNo = 598 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(198044) Then
                GetMessage = StringTable.StringTable.GetString(198052)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(198080) Then
                GetMessage = StringTable.StringTable.GetString(198088)
            End If
        ElseIf itemNo = 599 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(198116) Then
                GetMessage = StringTable.StringTable.GetString(198124)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(198176) Then
                GetMessage = StringTable.StringTable.GetString(198184)
            End If
        ElseIf itemNo = 600 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(198236) Then
                GetMessage = StringTable.StringTable.GetString(198244)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(198280) Then
                GetMessage = StringTable.StringTable.GetString(198288)
            End If

        ElseIf itemNo = 612 Then
            ' Item 612 follows 600, so 601 through 611 are not listed and return the empty string.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(198324) Then
                GetMessage = StringTable.StringTable.GetString(198332)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(198404) Then
                GetMessage = StringTable.StringTable.GetString(198412)
            End If
        ElseIf itemNo = 615 Then
            ' Item 615 follows 612, so 613 and 614 return the empty string; likewise 616 and 617,
            ' between 615 and 618.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(198470) Then
                GetMessage = StringTable.StringTable.GetString(198478)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(198552) Then
                GetMessage = StringTable.StringTable.GetString(198560)
            End If
        ElseIf itemNo = 618 Then
            ' The number 265 is fixed in the code rather than taken from Answer or Detail. Both
            ' answers for item 618 print the same figure, and changing it means editing both
            ' assignments below.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(198626) Then
                ' Str turns the Short 265 into text with a leading space reserved for the sign,
                ' giving " 265". The printed sentence therefore already has one space before the
                ' number, and the surrounding table strings supply the rest.
                GetMessage = StringTable.StringTable.GetString(198634) & Str(265S) & StringTable.StringTable.GetString(198688)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(198732) Then
                ' The number and its formatting are the same for the other answer; only the
                ' surrounding table strings differ.
                GetMessage = StringTable.StringTable.GetString(198740) & Str(265S) & StringTable.StringTable.GetString(198794)
            End If
        ElseIf itemNo = 619 Then
            ' Item 619 returns to the plain shape. From here to 622 the items are consecutive, and
            ' each returns a single table string or the empty string.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(198846) Then
                GetMessage = StringTable.StringTable.GetString(198854)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(198956) Then
                GetMessage = StringTable.StringTable.GetString(198964)
            End If
        ElseIf itemNo = 620 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(198998) Then
                GetMessage = StringTable.StringTable.GetString(199006)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(199212) Then
                GetMessage = StringTable.StringTable.GetString(199220)
            End If
        ElseIf itemNo = 621 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(199254) Then
                GetMessage = StringTable.StringTable.GetString(199262)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(199366) Then
                GetMessage = StringTable.StringTable.GetString(199374)
            End If
        ElseIf itemNo = 622 Then
            ' Item 622 is followed by 722, so 623 through 721 are not listed and return the empty
            ' string.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(199408) Then
                GetMessage = StringTable.StringTable.GetString(199416)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(199502) Then
                GetMessage = StringTable.StringTable.GetString(199510)
            End If
        ElseIf itemNo = 722 Then
            ' Item 722 ignores the answer and always returns the same sentence, even when no
            ' answer has been recorded.
            GetMessage = StringTable.StringTable.GetString(199544)
        ElseIf itemNo = 754 Then
            ' Item 754 follows 722, so 723 through 753 return the empty string. 755 is skipped as
            ' well, since the next test is for 756.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(199560) Then
                GetMessage = StringTable.StringTable.GetString(199568)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(199606) Then
                GetMessage = StringTable.StringTable.GetString(199614)
            End If
        ElseIf itemNo = 756 Then
            ' From 756 through 775 every item number has its own block with the plain two-answer
            ' shape.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(199656) Then
                GetMessage = StringTable.StringTable.GetString(199664)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(199690) Then
                GetMessage = StringTable.StringTable.GetString(199698)
            End If
        ElseIf itemNo = 757 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(199740) Then
                GetMessage = StringTable.StringTable.GetString(199748)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(199776) Then
                GetMessage = StringTable.StringTable.GetString(199784)
            End If
        ElseIf itemNo = 758 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(199826) Then
                GetMessage = StringTable.StringTable.GetString(199834)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(200118) Then
                GetMessage = StringTable.StringTable.GetString(200126)
            End If
        ElseIf itemNo = 759 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(200152) Then
                GetMessage = StringTable.StringTable.GetString(200160)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(200264) Then
                GetMessage = StringTable.StringTable.GetString(200272)
            End If
        ElseIf itemNo = 760 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(200300) Then
                GetMessage = StringTable.StringTable.GetString(200308)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(200384) Then
                GetMessage = StringTable.StringTable.GetString(200392)
            End If
        ElseIf itemNo = 761 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(200420) Then
                GetMessage = StringTable.StringTable.GetString(200428)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(200500) Then
                GetMessage = StringTable.StringTable.GetString(200508)
            End If
        ElseIf itemNo = 762 Then
            ' Worked example for item 762: an answer equal to table string 200698 fails against
            ' 200536, then sets the result to 200706.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(200536) Then
                GetMessage = StringTable.StringTable.GetString(200544)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(200698) Then
                GetMessage = StringTable.StringTable.GetString(200706)
            End If
        ElseIf itemNo = 763 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(200734) Then
                GetMessage = StringTable.StringTable.GetString(200742)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(200836) Then
                GetMessage = StringTable.StringTable.GetString(200844)
            End If
        ElseIf itemNo = 764 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(200872) Then
                GetMessage = StringTable.StringTable.GetString(200880)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(200968) Then
                GetMessage = StringTable.StringTable.GetString(200976)
            End If
        ElseIf itemNo = 765 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(201046) Then
                GetMessage = StringTable.StringTable.GetString(201054)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(201304) Then
                GetMessage = StringTable.StringTable.GetString(201312)
            End If
        ElseIf itemNo = 766 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(201338) Then
                GetMessage = StringTable.StringTable.GetString(201346)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(201368) Then
                GetMessage = StringTable.StringTable.GetString(201376)
            End If
        ElseIf itemNo = 767 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(201402) Then
                GetMessage = StringTable.StringTable.GetString(201410)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(201476) Then
                GetMessage = StringTable.StringTable.GetString(201484)
            End If
        ElseIf itemNo = 768 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(201572) Then
                GetMessage = StringTable.StringTable.GetString(201580)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(201678) Then
                GetMessage = StringTable.StringTable.GetString(201686)
            End If
        ElseIf itemNo = 769 Then
            ' Like the other plain blocks, item 769 reads only ReportHelpers.Answer, so changing
            ' ReportHelpers.Detail has no effect on its result.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(201760) Then
                GetMessage = StringTable.StringTable.GetString(201768)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(201856) Then
                GetMessage = StringTable.StringTable.GetString(201864)
            End If
        ElseIf itemNo = 770 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(201896) Then
                GetMessage = StringTable.StringTable.GetString(201904)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(202058) Then
                GetMessage = StringTable.StringTable.GetString(202066)
            End If
        ElseIf itemNo = 771 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(202120) Then
                GetMessage = StringTable.StringTable.GetString(202128)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(202192) Then
                GetMessage = StringTable.StringTable.GetString(202200)
            End If
        ElseIf itemNo = 772 Then
            ' Worked example for item 772: an answer equal to table string 202256 gives table
            ' string 202264, and the ElseIf against 202600 is skipped.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(202256) Then
                GetMessage = StringTable.StringTable.GetString(202264)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(202600) Then
                GetMessage = StringTable.StringTable.GetString(202608)
            End If
        ElseIf itemNo = 773 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(202634) Then
                GetMessage = StringTable.StringTable.GetString(202642)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(202756) Then
                GetMessage = StringTable.StringTable.GetString(202764)
            End If
        ElseIf itemNo = 774 Then
            If ReportHelpers.Answer = StringTable.StringTable.GetString(202790) Then
                GetMessage = StringTable.StringTable.GetString(202798)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(203222) Then
                GetMessage = StringTable.StringTable.GetString(203230)
            End If
        ElseIf itemNo = 775 Then
            ' Item 775 is the highest number listed. Any larger number, zero or a negative number
            ' fails every itemNo test, skips the whole chain and returns the empty string.
            If ReportHelpers.Answer = StringTable.StringTable.GetString(203256) Then
                GetMessage = StringTable.StringTable.GetString(203264)
            ElseIf ReportHelpers.Answer = StringTable.StringTable.GetString(203362) Then
                ' For item 775 a match on 203362 gives 203370. This is the last ElseIf, so once it
                ' is passed the only step left is the Return.
                GetMessage = StringTable.StringTable.GetString(203370)
            End If
        End If
        ' Returns the value held in the function name. Every branch above assigns to that name
        ' instead of returning early, so all paths end here.
        Return GetMessage
    End Function
End Module
End Namespace

Imports AsbestosReportTools
Imports App.Folders
Imports Texts = StringTable.StringTable

Namespace App.Dialogs
Partial Module MessageBuilder

    ''' <summary>
    ''' Get the text, title and icon value for the required message
    ''' </summary>
    Public Function BuildMessage(ByRef MessageID As Integer, ByRef Arg1 As String, ByRef Arg2 As String, ByRef Arg3 As String) As DialogContent

        ' Looks up the wording first by MessageID and then by the current language, and returns
        ' the result as one value. MessageID and the three arguments are passed ByRef but only
        ' ever read, so the caller's variables come back unchanged. The fields are set without
        ' New, which only works because DialogContent is a structure; if it became a class, these
        ' assignments would throw.
        Dim ReturnData As DialogContent
        ' These defaults are returned whenever no branch matches. That covers IDs below 200 or
        ' above 271, the unlisted IDs 258 and 259, and any language value that matches neither
        ' wording of a known ID. For example, MessageID 258 returns Name "", Description "" and
        ' Order 0.
        ReturnData.Name = ""
        ' A Structure local starts with its string fields set to Nothing, so these explicit
        ' assignments make an unmatched call return empty strings instead. Without them, a caller
        ' that read Name.Length or Description.Length on an unmatched result would get a
        ' NullReferenceException.
        ReturnData.Description = ""
        ' Every branch sets Order to either 0 or 48, and both wordings of the same ID always use
        ' the same value. If you add a wording, copy the value from its sibling branch so the flag
        ' does not change with the language.
        ReturnData.Order = 0

        ' Each ID has one block that compares ReportHelpers.Language with two table entries, one
        ' per wording. There is no Else, so a third language gets the empty defaults rather than a
        ' fallback wording. Each block reads its own table keys, so editing one message's keys
        ' leaves the other messages alone.
        If MessageID = 200 Then
            ' ReportHelpers.Language is read again on every call and compared with the table entry
            ' using the VB string = operator. Because of that, switching the language between two
            ' calls changes the wording returned, and nothing here needs resetting. Inside one
            ' call the first matching test wins, so the ElseIf key is looked up only when this
            ' comparison fails. If both keys of an ID ever held the same text, that ID's second
            ' wording could never be reached.
            If ReportHelpers.Language = Texts.GetString(126792) Then
                ' The text is assembled as table piece, argument, table piece, in the order shown.
                ' For example, Arg1 "A" and Arg2 "B" give piece1 & "A" & piece2 & "B" & piece3.
                ' The & operator turns a Nothing argument into an empty string, so a missing
                ' argument just joins the neighbouring pieces instead of failing.
                ReturnData.Description = Texts.GetString(126800) & Arg1 & Texts.GetString(126816) & Arg2 & Texts.GetString(126866)
                ' This repeats the default of 0, so the result would be the same without the line.
                ' It is the place to edit if this message should ever carry a different Order.
                ReturnData.Order = 0
                ' The title comes from a single table key with no argument, so the caller's values
                ' show up only in Description, never in Name. The three assignments in a block do
                ' not depend on one another, so their order inside the block has no effect on the
                ' result.
                ReturnData.Name = Texts.GetString(126904)
            ElseIf ReportHelpers.Language = Texts.GetString(126922) Then
                ' This has the same layout as the first wording, with Arg1 and then Arg2 between
                ' three pieces; only the keys differ. With Arg1 "A" and Arg2 "" the result is
                ' piece1 & "A" & piece2 & piece3, so an empty second argument leaves the two
                ' neighbouring pieces touching.
                ReturnData.Description = Texts.GetString(126930) & Arg1 & Texts.GetString(126948) & Arg2 & Texts.GetString(126998)
                ReturnData.Order = 0
                ' If Language matches neither key, none of these assignments runs and Name keeps
                ' its default even though 200 is a known ID. The returned value therefore cannot
                ' tell an unknown ID apart from an unrecognised language.
                ReturnData.Name = Texts.GetString(127040)
            End If

        ElseIf MessageID = 201 Then
            ' Messages 200 to 203 share the Arg1-then-Arg2 layout and Order 0. Each reads its own
            ' keys, so rewording one of them in the table leaves the other three as they were.
            If ReportHelpers.Language = Texts.GetString(127058) Then
                ' The function keeps no copy of any looked-up text. Whatever GetString returns at
                ' the moment of the call is what goes into the result, for every piece and for the
                ' title alike.
                ReturnData.Description = Texts.GetString(127066) & Arg1 & Texts.GetString(127082) & Arg2 & Texts.GetString(127132)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(127168)
            ElseIf ReportHelpers.Language = Texts.GetString(127186) Then
                ' Both arguments are joined as given, with no trimming or quoting. Leading or
                ' trailing spaces in Arg1 or Arg2 therefore appear in the text between the fixed
                ' pieces.
                ReturnData.Description = Texts.GetString(127194) & Arg1 & Texts.GetString(127212) & Arg2 & Texts.GetString(127262)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(127302)
            End If

        ElseIf MessageID = 202 Then
            If ReportHelpers.Language = Texts.GetString(127320) Then
                ' The arguments arrive as strings, so any number or date formatting has to be done
                ' by the caller. For example, Arg1 "12" and Arg2 "34" give piece1 & "12" & piece2
                ' & "34" & piece3, exactly as typed.
                ReturnData.Description = Texts.GetString(127328) & Arg1 & Texts.GetString(127344) & Arg2 & Texts.GetString(127394)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(127432)
            ElseIf ReportHelpers.Language = Texts.GetString(127450) Then
                ' The second wording keeps the same slots. A caller therefore fills Arg1 and Arg2
                ' the same way whichever language is active.
                ReturnData.Description = Texts.GetString(127458) & Arg1 & Texts.GetString(127476) & Arg2 & Texts.GetString(127526)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(127568)
            End If

        ElseIf MessageID = 203 Then
            If ReportHelpers.Language = Texts.GetString(127586) Then
                ' Each piece is fetched with its own GetString call while the concatenation is
                ' evaluated left to right. A failure in any lookup stops the whole function before
                ' ReturnData is returned.
                ReturnData.Description = Texts.GetString(127594) & Arg1 & Texts.GetString(127610) & Arg2 & Texts.GetString(127660)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(127710)
            ElseIf ReportHelpers.Language = Texts.GetString(127728) Then
                ' Message 203 is the last of the two-argument group at the start of the function.
                ' It keeps the same argument order in both wordings.
                ReturnData.Description = Texts.GetString(127736) & Arg1 & Texts.GetString(127754) & Arg2 & Texts.GetString(127804)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(127850)
            End If

        ElseIf MessageID = 204 Then
            ' Messages 204 to 207 each insert Arg1 alone between two table pieces. With Arg1 "X",
            ' the text is piece1 & "X" & piece2 in either wording.
            If ReportHelpers.Language = Texts.GetString(127868) Then
                ' IDs like this one take only Arg1, so whatever the caller passes in Arg2 and Arg3
                ' is ignored.
                ReturnData.Description = Texts.GetString(127876) & Arg1 & Texts.GetString(127898)
                ' Order stays 0 for the whole 204 to 207 group, matching the default.
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(127924)
            ElseIf ReportHelpers.Language = Texts.GetString(127942) Then
                ' The second wording of 204 places Arg1 in the same position as the first. Only
                ' the surrounding pieces come from different keys.
                ReturnData.Description = Texts.GetString(127950) & Arg1 & Texts.GetString(127974)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(128000)
            End If

        ElseIf MessageID = 205 Then
            If ReportHelpers.Language = Texts.GetString(128018) Then
                ' For Arg1 Nothing, the result here is just piece1 & piece2. No separator is
                ' added, so the two pieces join directly.
                ReturnData.Description = Texts.GetString(128026) & Arg1 & Texts.GetString(128132)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(128186)
            ElseIf ReportHelpers.Language = Texts.GetString(128204) Then
                ' Same single-argument layout as the first wording of 205, built from its own pair
                ' of keys.
                ReturnData.Description = Texts.GetString(128212) & Arg1 & Texts.GetString(128322)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(128366)
            End If

        ElseIf MessageID = 206 Then
            If ReportHelpers.Language = Texts.GetString(128384) Then
                ' Message 206 follows the same Arg1-only pattern. A caller that supplies Arg2 gets
                ' no error; the value is simply not used.
                ReturnData.Description = Texts.GetString(128392) & Arg1 & Texts.GetString(128408)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(128494)
            ElseIf ReportHelpers.Language = Texts.GetString(128512) Then
                ' The second wording of 206 reads three keys in total, two for the text and one
                ' for the title, just like the first.
                ReturnData.Description = Texts.GetString(128520) & Arg1 & Texts.GetString(128538)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(128622)
            End If

        ElseIf MessageID = 207 Then
            If ReportHelpers.Language = Texts.GetString(128640) Then
                ' Message 207 closes the single-argument run that began at 204.
                ReturnData.Description = Texts.GetString(128648) & Arg1 & Texts.GetString(128664)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(128750)
            ElseIf ReportHelpers.Language = Texts.GetString(128768) Then
                ' Both wordings of 207 insert Arg1 once. The displayed text differs only in its
                ' fixed pieces.
                ReturnData.Description = Texts.GetString(128776) & Arg1 & Texts.GetString(128794)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(128874)
            End If

        ElseIf MessageID = 208 Then
            ' Messages 208 and 209 build their Description from one table key with nothing joined
            ' to it. Their result depends only on the ID and the language.
            If ReportHelpers.Language = Texts.GetString(128892) Then
                ' This message uses no arguments at all, so the same text comes back whatever the
                ' caller passes.
                ReturnData.Description = Texts.GetString(128900)
                ' Because no argument is read, repeated calls for 208 in the same language return
                ' equal fields.
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(128986)
            ElseIf ReportHelpers.Language = Texts.GetString(129004) Then
                ReturnData.Description = Texts.GetString(129012)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(129098)
            End If

        ElseIf MessageID = 209 Then
            If ReportHelpers.Language = Texts.GetString(129116) Then
                ' Message 209 has the same fixed-text shape as 208. Its Description is a single
                ' lookup, so there is nothing to trace beyond the key.
                ReturnData.Description = Texts.GetString(129124)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(129288)
            ElseIf ReportHelpers.Language = Texts.GetString(129306) Then
                ' Arguments passed to 209 are discarded in both wordings.
                ReturnData.Description = Texts.GetString(129314)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(129474)
            End If

        ElseIf MessageID = 210 Then
            ' Message 210 reads shared state as well as Arg1, so its result can change between
            ' calls even with identical arguments.
            If ReportHelpers.Language = Texts.GetString(129492) Then
                ' ReportHelpers.SoftwareName is read at the moment of the call, so it must already
                ' hold the error text before message 210 is requested. Only this first wording
                ' includes it.
                ReturnData.Description = Texts.GetString(129500) & Arg1 & Texts.GetString(129588) & ReportHelpers.SoftwareName & Texts.GetString(129624)
                ' Order stays 0 for message 210 in both wordings, even though the two texts are
                ' assembled differently.
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(129728)
            ElseIf ReportHelpers.Language = Texts.GetString(129746) Then
                ' This wording takes Arg1 but not SoftwareName, so the two languages give different
                ' detail for the same ID.
                ReturnData.Description = Texts.GetString(129754) & Arg1 & Texts.GetString(129838)
                ' This branch joins only two pieces around Arg1, unlike the first wording, which
                ' joins three pieces around two values.
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(129988)
            End If

        ElseIf MessageID = 211 Then
            If ReportHelpers.Language = Texts.GetString(130006) Then
                ' Message 211 inserts Arg1 once between two pieces.
                ReturnData.Description = Texts.GetString(130014) & Arg1 & Texts.GetString(130104)
                ' From here on, several IDs use Order 48 instead of 0. The value comes from the
                ' branch, not from the arguments.
                ReturnData.Order = 48
                ' Name for message 211 comes from its own key, and this line does not read Order,
                ' so the title stays the same whichever Order is set.
                ReturnData.Name = Texts.GetString(130110)
            ElseIf ReportHelpers.Language = Texts.GetString(130122) Then
                ReturnData.Description = Texts.GetString(130130) & Arg1 & Texts.GetString(130226)
                ' Order 48 is repeated here so that both wordings of 211 agree.
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(130232)
            End If

        ElseIf MessageID = 212 Then
            ' Message 212 has the same shape as 211: Arg1 between two pieces and Order 48 in both
            ' wordings.
            If ReportHelpers.Language = Texts.GetString(130246) Then
                ReturnData.Description = Texts.GetString(130254) & Arg1 & Texts.GetString(130364)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(130370)
            ElseIf ReportHelpers.Language = Texts.GetString(130382) Then
                ReturnData.Description = Texts.GetString(130390) & Arg1 & Texts.GetString(130506)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(130512)
            End If

        ElseIf MessageID = 213 Then
            ' From 213 through 228, Order returns to 0. The 48 seen in 211 and 212 is therefore
            ' tied to specific IDs, not to a numeric range.
            If ReportHelpers.Language = Texts.GetString(130526) Then
                ReturnData.Description = Texts.GetString(130534) & Arg1 & Texts.GetString(130588)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(130674)
            ElseIf ReportHelpers.Language = Texts.GetString(130692) Then
                ' The second wording of 213 takes Arg1 in the same single slot.
                ReturnData.Description = Texts.GetString(130700) & Arg1 & Texts.GetString(130754)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(130820)
            End If

        ElseIf MessageID = 214 Then
            ' Message 214 repeats the single-argument layout with Order 0.
            If ReportHelpers.Language = Texts.GetString(130838) Then
                ReturnData.Description = Texts.GetString(130846) & Arg1 & Texts.GetString(130900)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(130976)
            ElseIf ReportHelpers.Language = Texts.GetString(130994) Then
                ReturnData.Description = Texts.GetString(131002) & Arg1 & Texts.GetString(131056)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(131120)
            End If

        ElseIf MessageID = 215 Then
            ' Message 215 is a two-argument message in normal order. For example, Arg1 "X" and
            ' Arg2 "Y" give piece1 & "X" & piece2 & "Y" & piece3.
            If ReportHelpers.Language = Texts.GetString(131138) Then
                ReturnData.Description = Texts.GetString(131146) & Arg1 & Texts.GetString(131162) & Arg2 & Texts.GetString(131212)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(131266)
            ElseIf ReportHelpers.Language = Texts.GetString(131284) Then
                ' The second wording of 215 keeps Arg1 before Arg2, so one set of caller values
                ' fits both languages.
                ReturnData.Description = Texts.GetString(131292) & Arg1 & Texts.GetString(131310) & Arg2 & Texts.GetString(131360)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(131416)
            End If

        ElseIf MessageID = 216 Then
            ' Messages 216 and 217 each take Arg1 alone and leave Order at 0.
            If ReportHelpers.Language = Texts.GetString(131434) Then
                ReturnData.Description = Texts.GetString(131442) & Arg1 & Texts.GetString(131458)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(131540)
            ElseIf ReportHelpers.Language = Texts.GetString(131558) Then
                ReturnData.Description = Texts.GetString(131566) & Arg1 & Texts.GetString(131584)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(131662)
            End If

        ElseIf MessageID = 217 Then
            ' Message 217 is the last of this short single-argument run before the fixed-text
            ' messages 218 to 223.
            If ReportHelpers.Language = Texts.GetString(131680) Then
                ReturnData.Description = Texts.GetString(131688) & Arg1 & Texts.GetString(131704)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(131806)
            ElseIf ReportHelpers.Language = Texts.GetString(131824) Then
                ReturnData.Description = Texts.GetString(131832) & Arg1 & Texts.GetString(131850)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(131948)
            End If

        ElseIf MessageID = 218 Then
            ' Messages 218 to 223 are all fixed text with Order 0. Each returns one Description
            ' lookup and one Name lookup, with nothing from the caller.
            If ReportHelpers.Language = Texts.GetString(131966) Then
                ReturnData.Description = Texts.GetString(131974)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(132164)
            ElseIf ReportHelpers.Language = Texts.GetString(132182) Then
                ReturnData.Description = Texts.GetString(132190)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(132370)
            End If

        ElseIf MessageID = 219 Then
            ' Message 219 is fixed text with no argument slots.
            If ReportHelpers.Language = Texts.GetString(132388) Then
                ReturnData.Description = Texts.GetString(132396)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(132432)
            ElseIf ReportHelpers.Language = Texts.GetString(132450) Then
                ReturnData.Description = Texts.GetString(132458)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(132494)
            End If

        ElseIf MessageID = 220 Then
            If ReportHelpers.Language = Texts.GetString(132512) Then
                ReturnData.Description = Texts.GetString(132520)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(132608)
            ElseIf ReportHelpers.Language = Texts.GetString(132626) Then
                ReturnData.Description = Texts.GetString(132634)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(132718)
            End If

        ElseIf MessageID = 221 Then
            ' Message 221, like its neighbours, ignores all three arguments.
            If ReportHelpers.Language = Texts.GetString(132736) Then
                ReturnData.Description = Texts.GetString(132744)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(132788)
            ElseIf ReportHelpers.Language = Texts.GetString(132806) Then
                ReturnData.Description = Texts.GetString(132814)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(132854)
            End If

        ElseIf MessageID = 222 Then
            If ReportHelpers.Language = Texts.GetString(132872) Then
                ReturnData.Description = Texts.GetString(132880)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(133058)
            ElseIf ReportHelpers.Language = Texts.GetString(133076) Then
                ReturnData.Description = Texts.GetString(133084)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(133244)
            End If

        ElseIf MessageID = 223 Then
            ' Message 223 is the last fixed-text message before the three-argument message 224.
            If ReportHelpers.Language = Texts.GetString(133262) Then
                ReturnData.Description = Texts.GetString(133270)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(133430)
            ElseIf ReportHelpers.Language = Texts.GetString(133448) Then
                ReturnData.Description = Texts.GetString(133456)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(133612)
            End If

        ElseIf MessageID = 224 Then
            ' Message 224 joins four table pieces around Arg1, Arg2 and Arg3. For example, "a",
            ' "b" and "c" give piece1 & "a" & piece2 & "b" & piece3 & "c" & piece4.
            If ReportHelpers.Language = Texts.GetString(133630) Then
                ' Arg3 is read only by message 224 and by messages 266 to 269. Every other ID
                ' ignores it.
                ReturnData.Description = Texts.GetString(133638) & Arg1 & Texts.GetString(133684) & Arg2 & Texts.GetString(133742) & Arg3 & Texts.GetString(133788)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(133794)
            ElseIf ReportHelpers.Language = Texts.GetString(133812) Then
                ' The second wording of 224 uses the same three slots in the same order, each
                ' between its own pair of pieces.
                ReturnData.Description = Texts.GetString(133820) & Arg1 & Texts.GetString(133874) & Arg2 & Texts.GetString(133938) & Arg3 & Texts.GetString(133982)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(133988)
            End If

        ElseIf MessageID = 225 Then
            ' Message 225 starts its text with ReportHelpers.SoftwareName itself rather than a
            ' table piece. Whatever that value holds is therefore the first thing in the
            ' Description.
            If ReportHelpers.Language = Texts.GetString(134006) Then
                ' SoftwareName appears twice in this wording and only once in the other one. The same
                ' current value is inserted both times, since nothing between the two reads
                ' changes it.
                ReturnData.Description = ReportHelpers.SoftwareName & Texts.GetString(134014) & Arg1 & Texts.GetString(134088) & ReportHelpers.SoftwareName & Texts.GetString(134144) & Arg2 & Texts.GetString(134298)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(134646)
            ElseIf ReportHelpers.Language = Texts.GetString(134664) Then
                ' The second wording also leads with SoftwareName, then Arg1 and Arg2 between
                ' table pieces. It is five joined parts against seven in the first wording.
                ReturnData.Description = ReportHelpers.SoftwareName & Texts.GetString(134672) & Arg1 & Texts.GetString(134748) & Arg2 & Texts.GetString(134974)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(135298)
            End If

        ElseIf MessageID = 226 Then
            ' Message 226 is fixed text with Order 0.
            If ReportHelpers.Language = Texts.GetString(135316) Then
                ReturnData.Description = Texts.GetString(135324)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(135408)
            ElseIf ReportHelpers.Language = Texts.GetString(135426) Then
                ReturnData.Description = Texts.GetString(135434)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(135524)
            End If

        ElseIf MessageID = 227 Then
            ' In message 227 the only inserted value is SoftwareName; no caller argument is used
            ' in either wording.
            If ReportHelpers.Language = Texts.GetString(135542) Then
                ' SoftwareName is read when the function is called, so it must be set before the
                ' request. Only the first wording of 227 and 228 includes it.
                ReturnData.Description = Texts.GetString(135550) & ReportHelpers.SoftwareName & Texts.GetString(135720)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(135882)
            ElseIf ReportHelpers.Language = Texts.GetString(135900) Then
                ' The second wording of 227 is a single lookup, so it does not change when
                ' SoftwareName changes.
                ReturnData.Description = Texts.GetString(135908)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(136238)
            End If

        ElseIf MessageID = 228 Then
            If ReportHelpers.Language = Texts.GetString(136256) Then
                ' Message 228 mirrors 227: SoftwareName between two pieces in the first wording,
                ' fixed text in the second.
                ReturnData.Description = Texts.GetString(136264) & ReportHelpers.SoftwareName & Texts.GetString(136314)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(136418)
            ElseIf ReportHelpers.Language = Texts.GetString(136436) Then
                ReturnData.Description = Texts.GetString(136444)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(136592)
            End If

        ElseIf MessageID = 229 Then
            ' Message 229 takes Order 48 in both wordings, even though it falls between IDs that
            ' use 0.
            If ReportHelpers.Language = Texts.GetString(136610) Then
                ' Both inserted copies show the same SoftwareName value. The other wording of 229
                ' uses neither copy and no argument.
                ReturnData.Description = Texts.GetString(136618) & ReportHelpers.SoftwareName & Texts.GetString(136630) & ReportHelpers.SoftwareName & Texts.GetString(136780)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(136804)
            ElseIf ReportHelpers.Language = Texts.GetString(136822) Then
                ' The text here is a single lookup, so this wording of 229 ignores SoftwareName
                ' and every argument.
                ReturnData.Description = Texts.GetString(136830)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(137054)
            End If

        ElseIf MessageID = 230 Then
            ' Message 230 inserts Arg1 once and also uses Order 48.
            If ReportHelpers.Language = Texts.GetString(137072) Then
                ReturnData.Description = Texts.GetString(137080) & Arg1 & Texts.GetString(137086)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(137124)
            ElseIf ReportHelpers.Language = Texts.GetString(137136) Then
                ReturnData.Description = Texts.GetString(137144) & Arg1 & Texts.GetString(137150)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(137180)
            End If

        ElseIf MessageID = 231 Then
            ' Message 231 goes back to Order 0 with a single Arg1 slot.
            If ReportHelpers.Language = Texts.GetString(137194) Then
                ReturnData.Description = Texts.GetString(137202) & Arg1 & Texts.GetString(137224)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(137342)
            ElseIf ReportHelpers.Language = Texts.GetString(137360) Then
                ReturnData.Description = Texts.GetString(137368) & Arg1 & Texts.GetString(137392)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(137498)
            End If

        ElseIf MessageID = 232 Then
            ' Message 232 takes Arg1 then Arg2 with Order 0, the same shape as 200 to 203 but with
            ' its own keys.
            If ReportHelpers.Language = Texts.GetString(137516) Then
                ReturnData.Description = Texts.GetString(137524) & Arg1 & Texts.GetString(137622) & Arg2 & Texts.GetString(137648)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(137802)
            ElseIf ReportHelpers.Language = Texts.GetString(137820) Then
                ReturnData.Description = Texts.GetString(137828) & Arg1 & Texts.GetString(137900) & Arg2 & Texts.GetString(137926)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(138078)
            End If

        ElseIf MessageID = 233 Then
            ' Messages 233 to 236 are fixed text with Order 48 in both wordings.
            If ReportHelpers.Language = Texts.GetString(138096) Then
                ReturnData.Description = Texts.GetString(138104)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(138242)
            ElseIf ReportHelpers.Language = Texts.GetString(138254) Then
                ReturnData.Description = Texts.GetString(138262)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(138388)
            End If

        ElseIf MessageID = 234 Then
            If ReportHelpers.Language = Texts.GetString(138402) Then
                ReturnData.Description = Texts.GetString(138410)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(138500)
            ElseIf ReportHelpers.Language = Texts.GetString(138512) Then
                ReturnData.Description = Texts.GetString(138520)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(138586)
            End If

        ElseIf MessageID = 235 Then
            ' Message 235, like 233 and 234, reads nothing from the caller.
            If ReportHelpers.Language = Texts.GetString(138600) Then
                ReturnData.Description = Texts.GetString(138608)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(138716)
            ElseIf ReportHelpers.Language = Texts.GetString(138728) Then
                ReturnData.Description = Texts.GetString(138736)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(138824)
            End If

        ElseIf MessageID = 236 Then
            If ReportHelpers.Language = Texts.GetString(138838) Then
                ReturnData.Description = Texts.GetString(138846)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(138986)
            ElseIf ReportHelpers.Language = Texts.GetString(138998) Then
                ReturnData.Description = Texts.GetString(139006)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(139094)
            End If

        ElseIf MessageID = 237 Then
            ' Message 237 is the only one between 233 and 247 that inserts an argument, Arg1
            ' between two pieces.
            If ReportHelpers.Language = Texts.GetString(139108) Then
                ReturnData.Description = Texts.GetString(139116) & Arg1 & Texts.GetString(139174)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(139372)
            ElseIf ReportHelpers.Language = Texts.GetString(139384) Then
                ReturnData.Description = Texts.GetString(139392) & Arg1 & Texts.GetString(139434)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(139592)
            End If

        ElseIf MessageID = 238 Then
            ' Messages 238 to 247 are all fixed text with Order 48. A call for any of them returns
            ' the same fields for the same language, whatever arguments are passed.
            If ReportHelpers.Language = Texts.GetString(139606) Then
                ReturnData.Description = Texts.GetString(139614)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(139792)
            ElseIf ReportHelpers.Language = Texts.GetString(139804) Then
                ReturnData.Description = Texts.GetString(139812)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(139962)
            End If

        ElseIf MessageID = 239 Then
            If ReportHelpers.Language = Texts.GetString(139976) Then
                ReturnData.Description = Texts.GetString(139984)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(140236)
            ElseIf ReportHelpers.Language = Texts.GetString(140248) Then
                ReturnData.Description = Texts.GetString(140256)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(140384)
            End If

        ElseIf MessageID = 240 Then
            If ReportHelpers.Language = Texts.GetString(140398) Then
                ReturnData.Description = Texts.GetString(140406)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(140572)
            ElseIf ReportHelpers.Language = Texts.GetString(140584) Then
                ReturnData.Description = Texts.GetString(140592)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(140700)
            End If

        ElseIf MessageID = 241 Then
            If ReportHelpers.Language = Texts.GetString(140714) Then
                ReturnData.Description = Texts.GetString(140722)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(140772)
            ElseIf ReportHelpers.Language = Texts.GetString(140784) Then
                ReturnData.Description = Texts.GetString(140792)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(140858)
            End If

        ElseIf MessageID = 242 Then
            ' Message 242 belongs to the same fixed-text, Order 48 run.
            If ReportHelpers.Language = Texts.GetString(140872) Then
                ReturnData.Description = Texts.GetString(140880)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(141004)
            ElseIf ReportHelpers.Language = Texts.GetString(141016) Then
                ReturnData.Description = Texts.GetString(141024)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(141124)
            End If

        ElseIf MessageID = 243 Then
            If ReportHelpers.Language = Texts.GetString(141138) Then
                ReturnData.Description = Texts.GetString(141146)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(141204)
            ElseIf ReportHelpers.Language = Texts.GetString(141216) Then
                ReturnData.Description = Texts.GetString(141224)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(141274)
            End If

        ElseIf MessageID = 244 Then
            If ReportHelpers.Language = Texts.GetString(141288) Then
                ReturnData.Description = Texts.GetString(141296)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(141434)
            ElseIf ReportHelpers.Language = Texts.GetString(141446) Then
                ReturnData.Description = Texts.GetString(141454)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(141580)
            End If

        ElseIf MessageID = 245 Then
            ' Message 245 is fixed text; only the two Name keys and two Description keys differ
            ' from its neighbours.
            If ReportHelpers.Language = Texts.GetString(141594) Then
                ReturnData.Description = Texts.GetString(141602)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(141882)
            ElseIf ReportHelpers.Language = Texts.GetString(141894) Then
                ReturnData.Description = Texts.GetString(141902)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(142080)
            End If

        ElseIf MessageID = 246 Then
            If ReportHelpers.Language = Texts.GetString(142094) Then
                ReturnData.Description = Texts.GetString(142102)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(142260)
            ElseIf ReportHelpers.Language = Texts.GetString(142272) Then
                ReturnData.Description = Texts.GetString(142280)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(142354)
            End If

        ElseIf MessageID = 247 Then
            If ReportHelpers.Language = Texts.GetString(142368) Then
                ReturnData.Description = Texts.GetString(142376)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(142648)
            ElseIf ReportHelpers.Language = Texts.GetString(142660) Then
                ReturnData.Description = Texts.GetString(142668)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(142808)
            End If

        ElseIf MessageID = 248 Then
            ' Message 248 inserts Arg1 and is the only ID after 232 whose wordings set Order 0.
            If ReportHelpers.Language = Texts.GetString(142822) Then
                ReturnData.Description = Texts.GetString(142830) & Arg1 & Texts.GetString(142876)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(142922)
            ElseIf ReportHelpers.Language = Texts.GetString(142940) Then
                ReturnData.Description = Texts.GetString(142948) & Arg1 & Texts.GetString(143002)
                ReturnData.Order = 0
                ReturnData.Name = Texts.GetString(143048)
            End If

        ElseIf MessageID = 249 Then
            ' Messages 249 and 250 are fixed text with Order 48.
            If ReportHelpers.Language = Texts.GetString(143066) Then
                ReturnData.Description = Texts.GetString(143074)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(143376)
            ElseIf ReportHelpers.Language = Texts.GetString(143388) Then
                ReturnData.Description = Texts.GetString(143396)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(143602)
            End If

        ElseIf MessageID = 250 Then
            If ReportHelpers.Language = Texts.GetString(143616) Then
                ReturnData.Description = Texts.GetString(143624)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(143958)
            ElseIf ReportHelpers.Language = Texts.GetString(143970) Then
                ReturnData.Description = Texts.GetString(143978)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(144158)
            End If

        ElseIf MessageID = 251 Then
            ' Message 251 places Arg1 between two pieces with Order 48.
            If ReportHelpers.Language = Texts.GetString(144172) Then
                ReturnData.Description = Texts.GetString(144180) & Arg1 & Texts.GetString(144240)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(144298)
            ElseIf ReportHelpers.Language = Texts.GetString(144310) Then
                ReturnData.Description = Texts.GetString(144318) & Arg1 & Texts.GetString(144378)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(144420)
            End If

        ElseIf MessageID = 252 Then
            If ReportHelpers.Language = Texts.GetString(144434) Then
                ' Only the first wording upper-cases Arg1. The second wording shows it exactly as
                ' the caller passed it, so the two languages display the same input differently.
                ReturnData.Description = Texts.GetString(144442) & UCase(Arg1) & Texts.GetString(144558)
                ' Upper-casing changes only the displayed copy. With Arg1 "abc", the text contains
                ' "ABC" while the caller's variable still holds "abc".
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(144738)
            ElseIf ReportHelpers.Language = Texts.GetString(144750) Then
                ReturnData.Description = Texts.GetString(144758) & Arg1 & Texts.GetString(144850)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(144962)
            End If

        ElseIf MessageID = 253 Then
            ' Messages 253 and 254 are fixed text with Order 48.
            If ReportHelpers.Language = Texts.GetString(144976) Then
                ReturnData.Description = Texts.GetString(144984)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(145060)
            ElseIf ReportHelpers.Language = Texts.GetString(145072) Then
                ReturnData.Description = Texts.GetString(145080)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(145192)
            End If

        ElseIf MessageID = 254 Then
            If ReportHelpers.Language = Texts.GetString(145206) Then
                ReturnData.Description = Texts.GetString(145214)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(145366)
            ElseIf ReportHelpers.Language = Texts.GetString(145378) Then
                ReturnData.Description = Texts.GetString(145386)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(145502)
            End If

        ElseIf MessageID = 255 Then
            ' Message 255 takes Arg1 once in both wordings.
            If ReportHelpers.Language = Texts.GetString(145516) Then
                ReturnData.Description = Texts.GetString(145524) & Arg1 & Texts.GetString(145702)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(145728)
            ElseIf ReportHelpers.Language = Texts.GetString(145740) Then
                ReturnData.Description = Texts.GetString(145748) & Arg1 & Texts.GetString(145920)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(145970)
            End If

        ElseIf MessageID = 256 Then
            ' Messages 256 and 257 are fixed text with Order 48. The chain then moves straight to
            ' 260. Adding 258 or 259 means writing a new ElseIf block; its position in the chain
            ' does not matter, because each test compares MessageID with a different number.
            If ReportHelpers.Language = Texts.GetString(145984) Then
                ReturnData.Description = Texts.GetString(145992)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(146206)
            ElseIf ReportHelpers.Language = Texts.GetString(146218) Then
                ReturnData.Description = Texts.GetString(146226)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(146272)
            End If

        ElseIf MessageID = 257 Then
            If ReportHelpers.Language = Texts.GetString(146286) Then
                ReturnData.Description = Texts.GetString(146294)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(146532)
            ElseIf ReportHelpers.Language = Texts.GetString(146544) Then
                ReturnData.Description = Texts.GetString(146552)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(146598)
            End If

        ElseIf MessageID = 260 Then
            ' For example, Arg1 "A" and Arg2 "B" give piece1 & "B" & piece2 & "A" & piece3.
            If ReportHelpers.Language = Texts.GetString(146612) Then
                ' Here Arg2 comes before Arg1 in the text. Callers still pass the values in their
                ' usual parameter slots, and only the display order is swapped.
                ReturnData.Description = Texts.GetString(146620) & Arg2 & Texts.GetString(146650) & Arg1 & Texts.GetString(146888)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(146894)
            ElseIf ReportHelpers.Language = Texts.GetString(146906) Then
                ' The second wording of 260 also puts Arg2 first, so the swapped order holds in
                ' both languages.
                ReturnData.Description = Texts.GetString(146914) & Arg2 & Texts.GetString(146944) & Arg1 & Texts.GetString(147136)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(147142)
            End If

        ElseIf MessageID = 261 Then
            ' Message 261 joins Arg1 and then the install folder between three pieces, and it does
            ' so in both wordings.
            If ReportHelpers.Language = Texts.GetString(147156) Then
                ' FolderPaths.InstallPath is read when the function is called, so the message
                ' shows whatever install folder is current at that moment.
                ReturnData.Description = Texts.GetString(147164) & Arg1 & Texts.GetString(147180) & FolderPaths.InstallPath & Texts.GetString(147192)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(147334)
            ElseIf ReportHelpers.Language = Texts.GetString(147346) Then
                ' Both wordings of 261 read FolderPaths.InstallPath, so unlike SoftwareName in 210
                ' or 227, this value appears whichever language is active.
                ReturnData.Description = Texts.GetString(147354) & Arg1 & Texts.GetString(147372) & FolderPaths.InstallPath & Texts.GetString(147388)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(147508)
            End If

        ElseIf MessageID = 262 Then
            ' Message 262 inserts Arg1 once with Order 48.
            If ReportHelpers.Language = Texts.GetString(147522) Then
                ReturnData.Description = Texts.GetString(147530) & Arg1 & Texts.GetString(147552)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(147790)
            ElseIf ReportHelpers.Language = Texts.GetString(147802) Then
                ReturnData.Description = Texts.GetString(147810) & Arg1 & Texts.GetString(147826)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(148028)
            End If

        ElseIf MessageID = 263 Then
            If ReportHelpers.Language = Texts.GetString(148042) Then
                ' As with 260, Arg2 is placed before Arg1 in both wordings of this message.
                ReturnData.Description = Texts.GetString(148050) & Arg2 & Texts.GetString(148090) & Arg1 & Texts.GetString(148120)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(148606)
            ElseIf ReportHelpers.Language = Texts.GetString(148618) Then
                ReturnData.Description = Texts.GetString(148626) & Arg2 & Texts.GetString(148668) & Arg1 & Texts.GetString(148692)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(148874)
            End If

        ElseIf MessageID = 264 Then
            ' Unlike 260 and 263, message 264 keeps Arg1 before Arg2. A caller cannot rely on one
            ' argument order across IDs and must check each block.
            If ReportHelpers.Language = Texts.GetString(148888) Then
                ReturnData.Description = Texts.GetString(148896) & Arg1 & Texts.GetString(148922) & Arg2 & Texts.GetString(148970)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(149226)
            ElseIf ReportHelpers.Language = Texts.GetString(149238) Then
                ReturnData.Description = Texts.GetString(149246) & Arg1 & Texts.GetString(149272) & Arg2 & Texts.GetString(149316)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(149554)
            End If

        ElseIf MessageID = 265 Then
            ' Message 265 is fixed text with Order 48.
            If ReportHelpers.Language = Texts.GetString(149568) Then
                ReturnData.Description = Texts.GetString(149576)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(149968)
            ElseIf ReportHelpers.Language = Texts.GetString(149980) Then
                ReturnData.Description = Texts.GetString(149988)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(150262)
            End If

        ElseIf MessageID = 266 Then
            If ReportHelpers.Language = Texts.GetString(150276) Then
                ' Messages 266 to 269 share this layout of Arg1, then Arg2, then Arg3. In all
                ' four, only the first wording upper-cases Arg2.
                ReturnData.Description = Texts.GetString(150284) & Arg1 & Texts.GetString(150384) & UCase(Arg2) & Texts.GetString(150428) & Arg3 & Texts.GetString(150544)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(150826)
            ElseIf ReportHelpers.Language = Texts.GetString(150838) Then
                ' In this wording Arg2 is joined exactly as passed. With Arg2 "abc", the first
                ' wording shows "ABC" and this one shows "abc".
                ReturnData.Description = Texts.GetString(150846) & Arg1 & Texts.GetString(150912) & Arg2 & Texts.GetString(150972) & Arg3 & Texts.GetString(151044)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(151150)
            End If

        ElseIf MessageID = 267 Then
            ' Message 267 uses the same three-slot layout as 266, with its own keys.
            If ReportHelpers.Language = Texts.GetString(151164) Then
                ReturnData.Description = Texts.GetString(151172) & Arg1 & Texts.GetString(151272) & UCase(Arg2) & Texts.GetString(151316) & Arg3 & Texts.GetString(151430)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(151712)
            ElseIf ReportHelpers.Language = Texts.GetString(151724) Then
                ReturnData.Description = Texts.GetString(151732) & Arg1 & Texts.GetString(151798) & Arg2 & Texts.GetString(151858) & Arg3 & Texts.GetString(151932)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(152038)
            End If

        ElseIf MessageID = 268 Then
            ' Message 268 repeats the 266 layout; only the keys differ.
            If ReportHelpers.Language = Texts.GetString(152052) Then
                ReturnData.Description = Texts.GetString(152060) & Arg1 & Texts.GetString(152170) & UCase(Arg2) & Texts.GetString(152214) & Arg3 & Texts.GetString(152330)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(152612)
            ElseIf ReportHelpers.Language = Texts.GetString(152624) Then
                ReturnData.Description = Texts.GetString(152632) & Arg1 & Texts.GetString(152708) & Arg2 & Texts.GetString(152768) & Arg3 & Texts.GetString(152840)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(152946)
            End If

        ElseIf MessageID = 269 Then
            ' Message 269 is the last of the three-argument group, again with Order 48.
            If ReportHelpers.Language = Texts.GetString(152960) Then
                ReturnData.Description = Texts.GetString(152968) & Arg1 & Texts.GetString(153078) & UCase(Arg2) & Texts.GetString(153122) & Arg3 & Texts.GetString(153236)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(153518)
            ElseIf ReportHelpers.Language = Texts.GetString(153530) Then
                ReturnData.Description = Texts.GetString(153538) & Arg1 & Texts.GetString(153614) & Arg2 & Texts.GetString(153674) & Arg3 & Texts.GetString(153748)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(153854)
            End If

        ElseIf MessageID = 270 Then
            ' For example, Arg1 "A" and Arg2 "B" give piece1 & "B" & piece2 & "A" & piece3 in this
            ' wording.
            If ReportHelpers.Language = Texts.GetString(153868) Then
                ' The first wording puts Arg2 before Arg1. The second wording takes neither
                ' argument, so its text is fixed.
                ReturnData.Description = Texts.GetString(153876) & Arg2 & Texts.GetString(153936) & Arg1 & Texts.GetString(154034)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(154160)
            ElseIf ReportHelpers.Language = Texts.GetString(154172) Then
                ReturnData.Description = Texts.GetString(154180)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(154220)
            End If

        ElseIf MessageID = 271 Then
            ' Message 271 is the highest ID handled, and it keeps Order 48 in both wordings.
            If ReportHelpers.Language = Texts.GetString(154234) Then
                ' Only the first wording inserts Arg1. The second wording returns fixed text
                ' whatever the caller passes.
                ReturnData.Description = Texts.GetString(154242) & Arg1 & Texts.GetString(154306)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(154352)
            ElseIf ReportHelpers.Language = Texts.GetString(154364) Then
                ' A single lookup, so this wording returns the same Description for every call in
                ' this language.
                ReturnData.Description = Texts.GetString(154372)
                ReturnData.Order = 48
                ReturnData.Name = Texts.GetString(154412)
            End If

        End If

        ' Because DialogContent is a structure, the caller receives its own copy. Changing the
        ' returned fields does not affect anything kept here.
        Return ReturnData

    End Function

End Module
End Namespace

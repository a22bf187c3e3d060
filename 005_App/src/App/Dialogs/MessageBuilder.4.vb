Option Strict Off
Option Explicit On

Imports AsbestosReportTools
Imports ReportTexts
Imports App.Folders

Namespace App.Dialogs
Partial Module MessageBuilder
    ''' <summary>
    ''' Shows the confirmation prompt chosen by messageId in the language named by
    ''' ReportHelpers.LanguageMode, and returns what ReportBuilder.ShowMessage gave back. The known
    ''' ids are 1 to 25 and 30 to 35. Any other id, or a LanguageMode that matches neither string
    ''' tested for that id, shows nothing and returns 0.
    ''' </summary>
    Public Function ShowDialog(ByRef messageId As Integer, ByRef text1 As String, ByRef text2 As String, ByRef text3 As String) As Integer


        ' Turns a numeric prompt id into one confirmation dialog and hands back the dialog's
        ' answer. The outer ElseIf chain picks the block for the id, and an inner test against
        ' ReportHelpers.LanguageMode picks one of two languages. That branch builds the prompt
        ' from StringTable text and, for some ids, from text1, text2, ReportHelpers.SoftwareName
        ' or FolderPaths.InstallPath. ReportBuilder.ShowMessage is then called at most once, with
        ' the style flags and optional caption fixed for that id and language. LanguageMode,
        ' SoftwareName and InstallPath are shared values read at call time, and none of the ByRef
        ' arguments is assigned here, so the caller's variables come back unchanged.
        Dim result As Integer
        ' parts has no size until a branch that builds its prompt piece by piece sizes it with
        ' ReDim. Branches that concatenate inline never touch it, so no path reads an unsized
        ' array.
        Dim parts() As String

        ' The result stays 0 when no id or language branch below matches, so the caller gets 0
        ' without any dialog having been shown.
        result = 0

        ' Each id tests LanguageMode against two table strings in order, and the first match wins.
        ' Adding a language therefore means adding an ElseIf under every id.
        If messageId = 1 Then
            ' Each test compares against a fresh GetString result with the = operator, so
            ' LanguageMode must match that table text exactly. A value that differs even by a
            ' trailing space fails both tests for the id, and the call returns 0 with no dialog.
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(170798) Then
                ' text1 goes between two table strings. A Nothing text1 joins as an empty string,
                ' so the prompt still shows with nothing at that spot. The third argument is a
                ' caption from the table for some ids; the others pass Nothing.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(170806) & text1 & StringTable.StringTable.GetString(170848), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, StringTable.StringTable.GetString(170878))
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(170922) Then
                ' The second language for id 1 also passes a caption, taken from its own table
                ' key, so both languages of this prompt get a title. The style is YesNo (4) Or
                ' Question (32), which is 36.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(170930) & text1 & StringTable.StringTable.GetString(171008), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, StringTable.StringTable.GetString(171014))
            End If
        ElseIf messageId = 2 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(171060) Then
                ' Id 2 inserts no caller text, so text1 and text2 are ignored and any value,
                ' including Nothing, gives the same prompt.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(171068), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Nothing)
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(171286) Then
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(171294), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Nothing)
            End If
        ElseIf messageId = 3 Then
            ' Id 3 starts the prompt with text1 itself and appends a single table string, so the
            ' caller's text comes first. If text1 is an empty string, the prompt is just that
            ' table string.
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(171548) Then
                ' Critical (16) Or Question (32) gives 48, which is the value of
                ' MsgBoxStyle.Exclamation. Every id that combines both flags passes that same
                ' style.
                result = ReportBuilder.ShowMessage(text1 & StringTable.StringTable.GetString(171556), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Nothing)
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(171828) Then
                ' The second language keeps the same text1-first order and the same flags. YesNo
                ' (4), Critical (16) and Question (32) give 52 as the value passed.
                result = ReportBuilder.ShowMessage(text1 & StringTable.StringTable.GetString(171836), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Nothing)
            End If
        ElseIf messageId = 4 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(172134) Then
                ' Id 4 has the same table, text1, table shape as id 1, but it passes no caption in
                ' either language.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(172142) & text1 & StringTable.StringTable.GetString(172232), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Nothing)
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(172362) Then
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(172370) & text1 & StringTable.StringTable.GetString(172454), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Nothing)
            End If
        ElseIf messageId = 5 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(172556) Then
                ' ReDim parts(4) makes five elements, indices 0 to 4. They are joined in index
                ' order, so table text and the inserted values take turns. Each branch that uses
                ' parts sizes it again, and only one branch runs per call.
                ReDim parts(4)
                parts(0) = StringTable.StringTable.GetString(172564)
                parts(1) = text1
                parts(2) = StringTable.StringTable.GetString(172598)
                ' SoftwareName is read while the prompt is built, so it must already hold the text to
                ' report when this is called. The second language's prompt for this id shows text1
                ' but not SoftwareName.
                parts(3) = ReportHelpers.SoftwareName
                parts(4) = StringTable.StringTable.GetString(172676)
                ' The five pieces join in index order with no separator added. With text1 set to
                ' "X" and SoftwareName to "Y", the message is parts(0), then X, then parts(2),
                ' then Y, then parts(4), so any spacing must come from the table strings.
                result = ReportBuilder.ShowMessage(parts(0) & parts(1) & parts(2) & parts(3) & parts(4), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Nothing)
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(172748) Then
                ' This branch builds a table, text1, table sentence inline, so parts is left
                ' unsized on this path.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(172756) & text1 & StringTable.StringTable.GetString(172784), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Nothing)
            End If
        ElseIf messageId = 6 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(172952) Then
                ' Id 6 shows fixed table text with a table caption and inserts no caller values,
                ' so text1 and text2 have no effect on it.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(172960), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, StringTable.StringTable.GetString(173044))
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(173088) Then
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(173096), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, StringTable.StringTable.GetString(173184))
            End If
        ElseIf messageId = 7 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(173230) Then
                ' This id uses OkCancel, not YesNo, so the caller must compare the result against
                ' the OK and Cancel answers. The same holds for ids 10, 11 and 12.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(173238), MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, StringTable.StringTable.GetString(173644))
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(173672) Then
                ' Both languages of id 7 use the same style, OkCancel (1) Or Critical (16) Or
                ' Question (32), which is 49. A caller that tests for the OK answer therefore
                ' behaves the same whichever language is active. Each language takes its caption
                ' from its own table key.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(173680), MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, StringTable.StringTable.GetString(174048))
            End If
        ElseIf messageId = 8 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(174066) Then
                ' Id 8 wraps text1 in two table strings and adds a table caption. This is the
                ' layout of id 1, built from different table keys.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(174074) & text1 & StringTable.StringTable.GetString(174116), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, StringTable.StringTable.GetString(174160))
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(174204) Then
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(174212) & text1 & StringTable.StringTable.GetString(174296), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, StringTable.StringTable.GetString(174302))
            End If
        ElseIf messageId = 9 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(174348) Then
                ' Id 9 is fixed text plus a caption in both languages. Apart from LanguageMode,
                ' nothing from the caller or from ReportHelpers is read.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(174356), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, StringTable.StringTable.GetString(174484))
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(174528) Then
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(174536), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, StringTable.StringTable.GetString(174712))
            End If
        ElseIf messageId = 10 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(174758) Then
                ' Ids 10 to 12 pass Nothing for the caption, unlike id 7, which shares their
                ' OkCancel style of value 49.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(174766), MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Nothing)
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(175030) Then
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(175038), MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Nothing)
            End If
        ElseIf messageId = 11 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(175304) Then
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(175312), MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Nothing)
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(175600) Then
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(175608), MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Nothing)
            End If
        ElseIf messageId = 12 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(175874) Then
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(175882), MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Nothing)
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(175976) Then
                ' Like ids 10 and 11, id 12 inserts no caller text in either language, so its
                ' prompt depends only on LanguageMode.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(175984), MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Nothing)
            End If
        ElseIf messageId = 13 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(176086) Then
                ' Id 13 inserts text1 between two table strings in both languages, passes YesNo Or
                ' Question (36) and gives no caption.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(176094) & text1 & StringTable.StringTable.GetString(176222), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Nothing)
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(176244) Then
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(176252) & text1 & StringTable.StringTable.GetString(176410), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Nothing)
            End If
        ElseIf messageId = 14 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(176426) Then
                ' Id 14 shows fixed table text only, and neither text1 nor text2 is read.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(176434), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Nothing)
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(176544) Then
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(176552), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Nothing)
            End If
        ElseIf messageId = 15 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(176664) Then
                ' Only the first language's prompt includes SoftwareName; the second shows fixed
                ' text. Ids 15 to 19 pass YesNo with no icon flag, unlike the ids before them.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(176672) & ReportHelpers.SoftwareName & StringTable.StringTable.GetString(176684), MsgBoxStyle.YesNo, Nothing)
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(176892) Then
                ' With no icon flag, the style passed here is YesNo alone, value 4.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(176900), MsgBoxStyle.YesNo, Nothing)
            End If
        ElseIf messageId = 16 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(177126) Then
                ' Id 16 wraps text1 between two table strings in both languages and passes the
                ' plain YesNo style of value 4.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(177134) & text1 & StringTable.StringTable.GetString(177154), MsgBoxStyle.YesNo, Nothing)
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(177214) Then
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(177222) & text1 & StringTable.StringTable.GetString(177236), MsgBoxStyle.YesNo, Nothing)

            End If
        ElseIf messageId = 17 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(177296) Then
                ' text1 lands at index 1 and text2 at index 3. Swapping the arguments swaps their
                ' places in the sentence. Ids 18 and 23 use the same layout.
                ReDim parts(4)
                parts(0) = StringTable.StringTable.GetString(177304)
                parts(1) = text1
                parts(2) = StringTable.StringTable.GetString(177376)
                parts(3) = text2
                parts(4) = StringTable.StringTable.GetString(177394)
                ' Ids 17 and 18 pass YesNo alone, value 4. Id 23 uses the same five-part layout
                ' but adds Critical and Question, for 52.
                result = ReportBuilder.ShowMessage(parts(0) & parts(1) & parts(2) & parts(3) & parts(4), MsgBoxStyle.YesNo, Nothing)
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(177402) Then
                ' ReDim allocates a fresh five-element array here. The first-language ReDim above
                ' never ran on this path, since only one branch executes per call, and parts is
                ' local, so nothing carries over from an earlier call.
                ReDim parts(4)
                parts(0) = StringTable.StringTable.GetString(177410)
                parts(1) = text1
                parts(2) = StringTable.StringTable.GetString(177480)
                parts(3) = text2
                parts(4) = StringTable.StringTable.GetString(177510)
                result = ReportBuilder.ShowMessage(parts(0) & parts(1) & parts(2) & parts(3) & parts(4), MsgBoxStyle.YesNo, Nothing)
            End If
        ElseIf messageId = 18 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(177518) Then
                ReDim parts(4)
                parts(0) = StringTable.StringTable.GetString(177526)
                parts(1) = text1
                parts(2) = StringTable.StringTable.GetString(177598)
                parts(3) = text2
                parts(4) = StringTable.StringTable.GetString(177616)
                ' Id 18 repeats the layout of id 17 with different table keys: text1 goes at index
                ' 1 and text2 at index 3, joined in index order.
                result = ReportBuilder.ShowMessage(parts(0) & parts(1) & parts(2) & parts(3) & parts(4), MsgBoxStyle.YesNo, Nothing)
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(177624) Then
                ReDim parts(4)
                parts(0) = StringTable.StringTable.GetString(177632)
                parts(1) = text1
                parts(2) = StringTable.StringTable.GetString(177696)
                parts(3) = text2
                parts(4) = StringTable.StringTable.GetString(177726)
                result = ReportBuilder.ShowMessage(parts(0) & parts(1) & parts(2) & parts(3) & parts(4), MsgBoxStyle.YesNo, Nothing)
            End If
        ElseIf messageId = 19 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(177734) Then
                ' Id 19 is the last of the group that passes no icon, and it inserts text1 only,
                ' in both languages.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(177742) & text1 & StringTable.StringTable.GetString(177822), MsgBoxStyle.YesNo, Nothing)
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(177830) Then
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(177838) & text1 & StringTable.StringTable.GetString(177906), MsgBoxStyle.YesNo, Nothing)
            End If


        ElseIf messageId = 20 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(177914) Then
                ' Id 20 inserts text1 between table strings and, in both languages, passes YesNo,
                ' Critical and Question together, value 52.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(177922) & text1 & StringTable.StringTable.GetString(178010), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Nothing)
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(178070) Then
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(178078) & text1 & StringTable.StringTable.GetString(178162), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Nothing)
            End If
        ElseIf messageId = 21 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(178248) Then
                ' Ids 21 and 22 show fixed text with the same value-52 style and no caption, so no
                ' caller value reaches these prompts.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(178256), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Nothing)
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(178710) Then
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(178718), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Nothing)
            End If
        ElseIf messageId = 22 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(179086) Then
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(179094), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Nothing)
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(179344) Then
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(179352), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Nothing)
            End If
        ElseIf messageId = 23 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(179552) Then
                ReDim parts(4)
                parts(0) = StringTable.StringTable.GetString(179560)
                parts(1) = text1
                parts(2) = StringTable.StringTable.GetString(179660)
                parts(3) = text2
                parts(4) = StringTable.StringTable.GetString(179746)
                ' Unlike ids 17 and 18, this five-part prompt passes Critical and Question with
                ' YesNo, value 52.
                result = ReportBuilder.ShowMessage(parts(0) & parts(1) & parts(2) & parts(3) & parts(4), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Nothing)
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(179928) Then
                ' The second language's prompt for this id includes neither text1 nor text2.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(179936), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Nothing)
            End If
        ElseIf messageId = 24 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(179990) Then
                ' For ids 24 and 25, only the second language adds the Critical flag; the first
                ' passes YesNo Or Question. Only the first language's prompt here includes
                ' SoftwareName.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(179998) & ReportHelpers.SoftwareName & StringTable.StringTable.GetString(180102), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Nothing)
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(180156) Then
                ' The value passed here is 4 Or 16 Or 32, which is 52, against 36 in the first
                ' language.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(180164), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Nothing)
            End If
        ElseIf messageId = 25 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(180218) Then
                ' Id 25 shows fixed text in both languages, and no caller value or SoftwareName is
                ' inserted. Its first language passes 36 and its second passes 52, the same
                ' pattern as id 24.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(180226), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Nothing)
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(180342) Then
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(180350), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Nothing)
            End If
        ElseIf messageId = 30 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(180404) Then
                ' Ids 30 and 31 take a caption from the table in both languages and insert no
                ' caller text. They are the only ids after 25 that pass a caption.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(180412), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, StringTable.StringTable.GetString(180700))
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(180744) Then
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(180752), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, StringTable.StringTable.GetString(180830))
            End If
        ElseIf messageId = 31 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(180876) Then
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(180884), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, StringTable.StringTable.GetString(181196))
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(181240) Then
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(181248), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, StringTable.StringTable.GetString(181420))
            End If
        ElseIf messageId = 32 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(181466) Then
                ' Id 32 is fixed text with the value-52 style and no caption, in both languages.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(181474), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Nothing)
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(181740) Then
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(181748), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Nothing)
            End If
        ElseIf messageId = 33 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(181948) Then
                ReDim parts(4)
                parts(0) = StringTable.StringTable.GetString(181956)
                ' The install path and SoftwareName are both inserted here. The second language's
                ' prompt for this id shows neither of them.
                parts(1) = FolderPaths.InstallPath
                parts(2) = StringTable.StringTable.GetString(182040)
                parts(3) = ReportHelpers.SoftwareName
                parts(4) = StringTable.StringTable.GetString(182068)
                ' The pieces join as table text, InstallPath, table text, SoftwareName, table
                ' text. Both shared values are read at this moment, so both must already hold what
                ' the prompt should show.
                result = ReportBuilder.ShowMessage(parts(0) & parts(1) & parts(2) & parts(3) & parts(4), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Nothing)
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(182128) Then
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(182136), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Nothing)
            End If
        ElseIf messageId = 34 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(182184) Then
                ' Id 34 is fixed text with YesNo Or Question, value 36, in both languages.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(182192), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Nothing)
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(182490) Then
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(182498), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Nothing)
            End If
        ElseIf messageId = 35 Then
            If ReportHelpers.LanguageMode = StringTable.StringTable.GetString(182546) Then
                ' ReDim parts(10) makes eleven elements, 0 to 10. The six table strings sit at the
                ' even indices and the five inserted values at the odd ones.
                ReDim parts(10)
                parts(0) = StringTable.StringTable.GetString(182554)
                parts(1) = text1
                parts(2) = StringTable.StringTable.GetString(182582)
                ' SoftwareName is placed at indices 3, 7 and 9, so it is read three times for this
                ' one prompt. text1 and text2 sit at indices 1 and 5.
                parts(3) = ReportHelpers.SoftwareName
                parts(4) = StringTable.StringTable.GetString(182768)
                parts(5) = text2
                parts(6) = StringTable.StringTable.GetString(182884)
                parts(7) = ReportHelpers.SoftwareName
                parts(8) = StringTable.StringTable.GetString(183032)
                parts(9) = ReportHelpers.SoftwareName
                parts(10) = StringTable.StringTable.GetString(183106)
                ' The eleven pieces join in index order: table, text1, table, SoftwareName, table,
                ' text2, table, SoftwareName, table, SoftwareName, table. If SoftwareName is
                ' empty, its three spots simply vanish and the table strings run together. The
                ' style is 52.
                result = ReportBuilder.ShowMessage(parts(0) & parts(1) & parts(2) & parts(3) & parts(4) & parts(5) & parts(6) & parts(7) & parts(8) & parts(9) & parts(10), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Nothing)
            ElseIf ReportHelpers.LanguageMode = StringTable.StringTable.GetString(183222) Then
                ' The second language's prompt is fixed text without text1, text2 or SoftwareName,
                ' and it passes no Critical flag.
                result = ReportBuilder.ShowMessage(StringTable.StringTable.GetString(183230), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Nothing)
            End If

        End If

        ' Whatever ShowMessage returned in the one branch that ran is passed back unchanged.
        Return result

    End Function
End Module
End Namespace

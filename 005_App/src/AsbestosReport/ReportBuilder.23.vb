' Builds a page of colour sections from a positional argument array. It reads the page count, a
' folder selector and the orientation, then splits a packed token into ten values that decide
' which of ten colour sections are active. It shares the page's vertical extent among the active
' sections by weight and writes layout lines through General.LKE and text through
' ReportHelpers.ProcessInputText. The steps run in a fixed order: normalise the arguments, read
' the tokens, optionally rebuild the section list, optionally override the weights from Args(12),
' allocate space, and then, when split slots or a SPLITS= prefix exist, emit the sections and
' pictures. The active test for each colour is repeated in several blocks, so a change to one test
' must be copied into every other block.
Imports AsbestosReportTools
Imports App.Configuration
Imports App.Dialogs
Imports App.ReportFiles
Imports LookupTables
Imports ZalroRel

Namespace AsbestosReport

Partial Module ReportBuilder
    ''' <summary>
    ''' Args is passed ByRef and entries 6 and 10 are rewritten in place, so the caller sees the
    ''' normalised values afterwards. Indices 2 to 19 are read, so the array must reach at least
    ''' index 19. Flag is handed unchanged to every ProcessInputText and SplitAndProcessEntries
    ''' call.
    ''' </summary>
    Public Sub WriteColourSections(ByRef Args() As String, ByRef Flag As Boolean)
        Dim Title As String = ""
        Dim FileContents As String = ""
        Dim FileName As String = Args(2)
        Dim FolderStructure As String = Args(3)
        Dim Pages As String = Args(4)
        Dim Orientation As String = Args(5)
        Dim Graph As String = Args(8)
        Dim Graphwidth As String = Args(9)
        Dim NoseEnd As Boolean
        Dim HalfLandscapeGraph As String = Args(11)
        Dim PageNo As Short
        Dim CheckFileName As Boolean
        Dim CheckField As String
        Dim CleanUpHeading As String
        Dim IndentPosition As String
        Dim FieldName As String
        Dim Filtered As String
        Dim FirstSection As Boolean
        Dim Spaces As Double
        ' Page count rule: a blank value, or a parsed value outside 4 to 13, gives 10; otherwise
        ' the parsed number is used. For example, "7" gives 7 and "15" gives 10.
        If Pages = "" Then
            PageNo = 10
        Else
            If ReportHelpers.ParseLeadingNumber(Pages) < 4 Or ReportHelpers.ParseLeadingNumber(Pages) > 13 Then
                PageNo = 10
            Else
                PageNo = ReportHelpers.ParseLeadingNumber(Pages)
            End If
        End If
        Dim vert As Double
        Dim FolderToLookIn As String
        Dim FileToLookFor As String
        ' The folder selector takes a fixed pair of marker names when it is blank or parses
        ' outside 0 to 9. Otherwise the file and the folder both take the same digit text. Str
        ' puts a leading space before a non-negative number (Str(3) is " 3"), and Trim strips it
        ' to "3".
        If Trim(FolderStructure) = "" Then
            FileToLookFor = "￿BRAZE"
            FolderToLookIn = "￿TITLES"
        Else
            If ReportHelpers.ParseLeadingNumber(FolderStructure) < 0 Or ReportHelpers.ParseLeadingNumber(FolderStructure) > 9 Then
                FileToLookFor = "￿BRAZE"
                FolderToLookIn = "￿TITLES"
            Else
                FileToLookFor = Trim(Str(ReportHelpers.ParseLeadingNumber(FolderStructure)))
                FolderToLookIn = Trim(Str(ReportHelpers.ParseLeadingNumber(FolderStructure)))
            End If
        End If
        ' vert is the total vertical extent the active sections share. It is 25 only for an exact,
        ' case-sensitive "LANDSCAPE" and 16.3 for any other value.
        If Orientation = "LANDSCAPE" Then
            vert = 25
        Else
            vert = 16.3
        End If
        ' CheckFileName stays True only when no explicit section list was given in Args(10); in
        ' that case a list is built from the packed counts further down.
        CheckFileName = True
        If Args(10) <> "" Then
            CheckFileName = False
            ' Normalises the explicit list so GetField can split it on ¬. Semicolons become ¬,
            ' runs of separators collapse to one, a leading separator is dropped and a trailing
            ' one is ensured. For example, ";GREEN;;BLUE" becomes "GREEN¬BLUE¬". The collapse loop
            ' repeats until InStr returns 0.
            Args(10) = Replace(Args(10), ";", "¬")
            Do
                Args(10) = Replace(Args(10), "¬¬", "¬")
            Loop While InStr(Args(10), "¬¬")
            If Left(Args(10), 1) = "¬" Then Args(10) = Mid(Args(10), 2)
            If Right(Args(10), 1) <> "¬" Then Args(10) = Args(10) & "¬"
        End If
        ' The normalised list, or the empty string, is passed to every ReadToken call as its
        ' fourth argument.
        Dim FileNamesList As String = Args(10)
        ' An empty count token is replaced with a marker and written back into the caller's array,
        ' so ReadToken receives a non-empty source string.
        If Args(6) = "" Then
            Args(6) = "￿EMPTY"
        End If
        ' Reads ten "@@@"-separated tokens by position, 1 to 10. Each section is then treated as
        ' active according to its own comparison. Green and blue are active when the token differs
        ' from the EMPTY marker; red, yellow and clear when the token equals a table string; the
        ' No sections for green, blue, yellow and clear when the token equals a literal marker;
        ' and NoRed when its token differs from a table string.
        Dim totGreenCount As String = ReportGeneration.ReportBuilder.ReadToken(Args(6), 1, "@@@", FileNamesList)
        Dim totBlueCount As String = ReportGeneration.ReportBuilder.ReadToken(Args(6), 2, "@@@", FileNamesList)
        Dim totYellowCount As String = ReportGeneration.ReportBuilder.ReadToken(Args(6), 3, "@@@", FileNamesList)
        Dim totRedCount As String = ReportGeneration.ReportBuilder.ReadToken(Args(6), 4, "@@@", FileNamesList)
        Dim NoGreenCount As String = ReportGeneration.ReportBuilder.ReadToken(Args(6), 5, "@@@", FileNamesList)
        Dim NoBlueCount As String = ReportGeneration.ReportBuilder.ReadToken(Args(6), 6, "@@@", FileNamesList)
        Dim NoYellowCount As String = ReportGeneration.ReportBuilder.ReadToken(Args(6), 7, "@@@", FileNamesList)
        Dim NoRedCount As String = ReportGeneration.ReportBuilder.ReadToken(Args(6), 8, "@@@", FileNamesList)
        Dim NoClearCount As String = ReportGeneration.ReportBuilder.ReadToken(Args(6), 9, "@@@", FileNamesList)
        Dim ClearCount As String = ReportGeneration.ReportBuilder.ReadToken(Args(6), 10, "@@@", FileNamesList)
        ' With no explicit list, the list is seeded with a fixed table string. Ten fixed checks
        ' then append one table entry each whenever their key occurs in that text. The result
        ' replaces the list, so the later output order follows these checks and not any input
        ' order.
        If CheckFileName Then
            Filtered = ""
            FileNamesList = StringTable.StringTable.GetString(544348) & FileNamesList
            If InStr(FileNamesList, StringTable.StringTable.GetString(544354)) > 0 Then Filtered = Filtered & StringTable.StringTable.GetString(544364)
            If InStr(FileNamesList, StringTable.StringTable.GetString(544372)) > 0 Then Filtered = Filtered & StringTable.StringTable.GetString(544382)
            If InStr(FileNamesList, StringTable.StringTable.GetString(544390)) > 0 Then Filtered = Filtered & StringTable.StringTable.GetString(544400)
            If InStr(FileNamesList, StringTable.StringTable.GetString(544408)) > 0 Then Filtered = Filtered & StringTable.StringTable.GetString(544418)
            If InStr(FileNamesList, StringTable.StringTable.GetString(544426)) > 0 Then Filtered = Filtered & StringTable.StringTable.GetString(544436)
            If InStr(FileNamesList, StringTable.StringTable.GetString(544444)) > 0 Then Filtered = Filtered & StringTable.StringTable.GetString(544454)
            If InStr(FileNamesList, StringTable.StringTable.GetString(544462)) > 0 Then Filtered = Filtered & StringTable.StringTable.GetString(544472)
            If InStr(FileNamesList, StringTable.StringTable.GetString(544480)) > 0 Then Filtered = Filtered & StringTable.StringTable.GetString(544490)
            If InStr(FileNamesList, StringTable.StringTable.GetString(544498)) > 0 Then Filtered = Filtered & StringTable.StringTable.GetString(544508)
            If InStr(FileNamesList, StringTable.StringTable.GetString(544516)) > 0 Then Filtered = Filtered & StringTable.StringTable.GetString(544528)
            FileNamesList = Filtered
        End If
        ' These are the default weights, kept unless Args(12) overrides them. Green, blue, NoRed
        ' and clear weigh 2 and the other six weigh 1, so an active weight-2 section gets twice
        ' the height of a weight-1 section.
        Dim GreenAmount As Double = 2
        Dim BlueAmount As Double = 2
        Dim YellowAmount As Double = 1
        Dim RedAmount As Double = 1
        Dim NoGreenAmount As Double = 1
        Dim NoYellowAmount As Double = 1
        Dim NoBlueAmount As Double = 1
        Dim NoRedAmount As Double = 2
        Dim NoClearAmount As Double = 1
        Dim ClearAmount As Double = 2
        Dim TitleObjectsCount As Short
        Dim ColoursCount As Short
        Dim x As Short
        ' Args(12) holds semicolon-separated weights, matched by position to the recognised names
        ' in the section list.
        Dim counter As String = Args(12)
        ' Counts active sections with the same tests used for amount further down, so the number
        ' of weights supplied can be checked against them.
        If counter <> "" Then
            TitleObjectsCount = 0
            If totGreenCount <> "￿EMPTY" Then TitleObjectsCount = TitleObjectsCount + 1
            If totBlueCount <> "￿EMPTY" Then TitleObjectsCount = TitleObjectsCount + 1
            If totRedCount = StringTable.StringTable.GetString(544550) Then TitleObjectsCount = TitleObjectsCount + 1
            If totYellowCount = StringTable.StringTable.GetString(544556) Then TitleObjectsCount = TitleObjectsCount + 1
            If NoGreenCount = "￿GREEN" Then TitleObjectsCount = TitleObjectsCount + 1
            If NoBlueCount = "￿BLUE" Then TitleObjectsCount = TitleObjectsCount + 1
            If NoYellowCount = "￿YELLOW" Then TitleObjectsCount = TitleObjectsCount + 1
            If NoRedCount <> StringTable.StringTable.GetString(544580) Then TitleObjectsCount = TitleObjectsCount + 1
            If NoClearCount = "￿CLEAR" Then TitleObjectsCount = TitleObjectsCount + 1
            If ClearCount = StringTable.StringTable.GetString(544592) Then TitleObjectsCount = TitleObjectsCount + 1
            Spaces = 0
            ColoursCount = 0
            ' Counts the weights by walking fields until GetField returns an empty string. An
            ' empty field between separators therefore ends the count early.
            counter = Replace(counter, ";", "¬")
            Do
                Spaces = Spaces + 1
                FieldName = General.GetField(counter, Spaces)
                If FieldName = "" Then
                    Exit Do
                Else
                    ColoursCount = ColoursCount + 1
                End If
            Loop
            ' The weight overrides are applied only when the count of weights equals the count of
            ' active sections; on any mismatch every default is kept. With three active sections,
            ' "3;1;2" is applied and "3;1" is ignored.
            If TitleObjectsCount = ColoursCount Then
                Spaces = 0
                x = 0
                ' Walks the section list. x advances only when a name matches a case, so the x-th
                ' weight goes to the x-th recognised name in list order, whether or not that
                ' section is active.
                Do
                    Spaces = Spaces + 1
                    FieldName = General.GetField(FileNamesList, Spaces)
                    If FieldName = "" Then
                        Exit Do
                    Else
                        ' Keeps only the text before the first space, unless the space is the
                        ' first character. For example, "GREEN 2" becomes "GREEN".
                        If InStr(FieldName, " ") > 1 Then
                            FieldName = Left(FieldName, InStr(FieldName, " ") - 1)
                        End If
                        Select Case FieldName
                            Case "GREEN"
                                x = x + 1
                                ' With Resume Next, a parse that raises an error skips the
                                ' assignment and the weight keeps its default. Any parsed value
                                ' above 20 is then clipped to 20. The same pattern repeats for
                                ' every colour below.
                                On Error Resume Next
                                GreenAmount = AsbestosReportTools.ReportHelpers.ParseLeadingNumber(General.GetField(counter, x))
                                On Error GoTo 0
                                If GreenAmount > 20 Then GreenAmount = 20
                            Case "BLUE"
                                x = x + 1
                                On Error Resume Next
                                BlueAmount = AsbestosReportTools.ReportHelpers.ParseLeadingNumber(General.GetField(counter, x))
                                On Error GoTo 0
                                If BlueAmount > 20 Then BlueAmount = 20
                            Case "YELLOW"
                                x = x + 1
                                On Error Resume Next
                                YellowAmount = AsbestosReportTools.ReportHelpers.ParseLeadingNumber(General.GetField(counter, x))
                                On Error GoTo 0
                                If YellowAmount > 20 Then YellowAmount = 20
                            Case "RED"
                                x = x + 1
                                On Error Resume Next
                                RedAmount = AsbestosReportTools.ReportHelpers.ParseLeadingNumber(General.GetField(counter, x))
                                On Error GoTo 0
                                If RedAmount > 20 Then RedAmount = 20
                            Case "NOGREEN"
                                x = x + 1
                                On Error Resume Next
                                NoGreenAmount = AsbestosReportTools.ReportHelpers.ParseLeadingNumber(General.GetField(counter, x))
                                On Error GoTo 0
                                If NoGreenAmount > 20 Then NoGreenAmount = 20
                            Case "NOBLUE"
                                x = x + 1
                                On Error Resume Next
                                NoBlueAmount = AsbestosReportTools.ReportHelpers.ParseLeadingNumber(General.GetField(counter, x))
                                On Error GoTo 0
                                If NoBlueAmount > 20 Then NoBlueAmount = 20
                            Case "NOYELLOW"
                                x = x + 1
                                On Error Resume Next
                                NoYellowAmount = AsbestosReportTools.ReportHelpers.ParseLeadingNumber(General.GetField(counter, x))
                                On Error GoTo 0
                                If NoYellowAmount > 20 Then NoYellowAmount = 20
                            Case "NORED"
                                x = x + 1
                                On Error Resume Next
                                NoRedAmount = AsbestosReportTools.ReportHelpers.ParseLeadingNumber(General.GetField(counter, x))
                                On Error GoTo 0
                                If NoRedAmount > 20 Then NoRedAmount = 20
                            Case "NOCLEAR"
                                x = x + 1
                                On Error Resume Next
                                NoClearAmount = AsbestosReportTools.ReportHelpers.ParseLeadingNumber(General.GetField(counter, x))
                                On Error GoTo 0
                                If NoClearAmount > 20 Then NoClearAmount = 20
                            ' The clear case label is read from the string table, not written as a
                            ' literal like the other nine cases.
                            Case StringTable.StringTable.GetString(544676)
                                x = x + 1
                                On Error Resume Next
                                ClearAmount = AsbestosReportTools.ReportHelpers.ParseLeadingNumber(General.GetField(counter, x))
                                On Error GoTo 0
                                If ClearAmount > 20 Then ClearAmount = 20
                        End Select
                    End If
                Loop
            End If
        End If
        ' amount is the sum of the weights of the active sections. With only green, blue and NoRed
        ' active at their defaults, it is 2 + 2 + 2 = 6.
        Dim amount As Double = 0
        If totGreenCount <> "￿EMPTY" Then amount = amount + GreenAmount
        If totBlueCount <> "￿EMPTY" Then amount = amount + BlueAmount
        If totRedCount = StringTable.StringTable.GetString(544696) Then amount = amount + RedAmount
        If totYellowCount = StringTable.StringTable.GetString(544702) Then amount = amount + YellowAmount
        If NoGreenCount = "￿GREEN" Then amount = amount + NoGreenAmount
        If NoBlueCount = "￿BLUE" Then amount = amount + NoBlueAmount
        If NoYellowCount = "￿YELLOW" Then amount = amount + NoYellowAmount
        If NoRedCount <> StringTable.StringTable.GetString(544726) Then amount = amount + NoRedAmount
        If NoClearCount = "￿CLEAR" Then amount = amount + NoClearAmount
        If ClearCount = StringTable.StringTable.GetString(544738) Then amount = amount + ClearAmount
        Dim greenspace As Double = 0
        Dim bluespace As Double = 0
        Dim yellowspace As Double = 0
        Dim redspace As Double = 0
        Dim nogreenspace As Double = 0
        Dim nobluespace As Double = 0
        Dim noyellowspace As Double = 0
        Dim noredspace As Double = 0
        Dim noclearspace As Double = 0
        Dim clearspace As Double = 0
        ' Each active section gets vert × weight ÷ amount. Format rounds the result to two
        ' decimals as text, and the assignment turns it back into a Double. For portrait with
        ' three weight-2 sections, 16.3 ÷ 6 × 2 = 5.4333, which becomes 5.43. Inactive sections
        ' stay at 0.
        If totGreenCount <> "￿EMPTY" Then greenspace = Format((vert / amount) * GreenAmount, "#,###.00")
        If totBlueCount <> "￿EMPTY" Then bluespace = Format((vert / amount) * BlueAmount, "#,###.00")
        If totYellowCount = StringTable.StringTable.GetString(544776) Then yellowspace = Format((vert / amount) * YellowAmount, "#,###.00")
        If totRedCount = StringTable.StringTable.GetString(544792) Then redspace = Format((vert / amount) * RedAmount, "#,###.00")
        If NoGreenCount = "￿GREEN" Then nogreenspace = Format((vert / amount) * NoGreenAmount, "#,###.00")
        If NoBlueCount = "￿BLUE" Then nobluespace = Format((vert / amount) * NoBlueAmount, "#,###.00")
        If NoYellowCount = "￿YELLOW" Then noyellowspace = Format((vert / amount) * NoYellowAmount, "#,###.00")
        If NoRedCount <> StringTable.StringTable.GetString(544856) Then noredspace = Format((vert / amount) * NoRedAmount, "#,###.00")
        If NoClearCount = "￿CLEAR" Then noclearspace = Format((vert / amount) * NoClearAmount, "#,###.00")
        If ClearCount = StringTable.StringTable.GetString(544888) Then clearspace = Format((vert / amount) * ClearAmount, "#,###.00")
        ' Adds up the rounded heights so the rounding loss can be measured. In the example above,
        ' three times 5.43 is 16.29.
        Spaces = greenspace + bluespace + redspace + nogreenspace + noredspace + yellowspace + noyellowspace + nobluespace + noclearspace + clearspace
        ' The remainder is vert minus that sum, rounded the same way; in the example, 16.3 − 16.29
        ' = 0.01.
        Spaces = Format(vert - Spaces, "#,###.00")
        ' The remainder goes to the first active section in the order green, blue, yellow, red,
        ' NoGreen, NoBlue, NoYellow, NoRed, NoClear, Clear, so the heights add up to vert. In the
        ' example, green becomes 5.44. Only the green test requires a positive remainder, so a
        ' negative remainder skips green and lands on the next active section.
        If Spaces <> 0 Then
            If Spaces > 0 And greenspace > 0 Then
                greenspace = greenspace + Spaces
                Spaces = 0
            End If
            If Spaces <> 0 And bluespace > 0 Then
                bluespace = bluespace + Spaces
                Spaces = 0
            End If
            If Spaces <> 0 And yellowspace > 0 Then
                yellowspace = yellowspace + Spaces
                Spaces = 0
            End If
            If Spaces <> 0 And redspace > 0 Then
                redspace = redspace + Spaces
                Spaces = 0
            End If
            If Spaces <> 0 And nogreenspace > 0 Then
                nogreenspace = nogreenspace + Spaces
                Spaces = 0
            End If
            If Spaces <> 0 And nobluespace > 0 Then
                nobluespace = nobluespace + Spaces
                Spaces = 0
            End If
            If Spaces <> 0 And noyellowspace > 0 Then
                noyellowspace = noyellowspace + Spaces
                Spaces = 0
            End If
            If Spaces <> 0 And noredspace > 0 Then
                noredspace = noredspace + Spaces
                Spaces = 0
            End If
            If Spaces <> 0 And noclearspace > 0 Then
                noclearspace = noclearspace + Spaces
                Spaces = 0
            End If
            If Spaces <> 0 And clearspace > 0 Then
                clearspace = clearspace + Spaces
                Spaces = 0
            End If
        End If
        ' Counts the slots, 1 to ShortSlotAL, whose tenth field is "DUMMY". That count decides
        ' which of the two output branches runs.
        Dim ColoursToBeSplit As Short = 0
        Dim x1 As Short
        Dim y1 As Boolean
        Dim tempString As String
        For x1 = 1 To StaticTables.ShortSlotAL
            y1 = True
            tempString = General.GetField(StaticTables.TextSlotsDW(x1), 10)
            If tempString <> "DUMMY" Then
                y1 = False
            End If
            If y1 = True Then ColoursToBeSplit = ColoursToBeSplit + 1
        Next
        ' With no DUMMY slot and no "SPLITS=" prefix, none of the section output runs. Only a
        ' non-blank Graphwidth is sent, followed by "+".
        If ColoursToBeSplit < 1 And UCase(Left(Graphwidth, 7)) <> "SPLITS=" Then
            If Trim(Graphwidth) <> "" Then
                ReportHelpers.ProcessInputText(Graphwidth, Flag)
                ReportHelpers.ProcessInputText("+", Flag)
            End If
        Else
            ' The "SPLITS=" prefix is matched without regard to case. With no DUMMY slot, it
            ' forces the count to 1, takes any text after the prefix as FileName ("SPLITS=ABC"
            ' gives "ABC") and sets Graphwidth to "+", which triggers the closing notice near the
            ' end.
            If ColoursToBeSplit < 1 And UCase(Left(Graphwidth, 7)) = "SPLITS=" Then
                ColoursToBeSplit = 1
                If Len(Graphwidth) > 7 Then FileName = Mid(Graphwidth, 8)
                Graphwidth = "+"
            End If
            ' FileName holds either Args(2) or the suffix taken from SPLITS=, and it is processed
            ' only when it is not blank.
            If Trim(FileName) <> "" Then
                ReportGeneration.ReportBuilder.SplitAndProcessEntries(FileName, "", Flag)
            End If
            ' fieldCount repeats the same active tests once more. ColoursToBeSplit is then raised
            ' by one, and both numbers go into the first layout line through Str, with its leading
            ' space.
            Dim fieldCount As Short = 0
            If totGreenCount <> "￿EMPTY" Then fieldCount = fieldCount + 1
            If totBlueCount <> "￿EMPTY" Then fieldCount = fieldCount + 1
            If totYellowCount = StringTable.StringTable.GetString(544988) Then fieldCount = fieldCount + 1
            If totRedCount = StringTable.StringTable.GetString(544994) Then fieldCount = fieldCount + 1
            If NoGreenCount = "￿GREEN" Then fieldCount = fieldCount + 1
            If NoBlueCount = "￿BLUE" Then fieldCount = fieldCount + 1
            If NoYellowCount = "￿YELLOW" Then fieldCount = fieldCount + 1
            If NoRedCount <> StringTable.StringTable.GetString(545018) Then fieldCount = fieldCount + 1
            If NoClearCount = "￿CLEAR" Then fieldCount = fieldCount + 1
            If ClearCount = StringTable.StringTable.GetString(545030) Then fieldCount = fieldCount + 1
            ColoursToBeSplit = ColoursToBeSplit + 1
            General.LKE(StringTable.StringTable.GetString(545036) & Str(fieldCount) & StringTable.StringTable.GetString(545100) & Str(ColoursToBeSplit) & StringTable.StringTable.GetString(545126))
            General.LKE(StringTable.StringTable.GetString(545132))
            ' PageNo passes through Str here as well, so a leading space comes before the number
            ' in the emitted line.
            If Title <> "" Then
                General.LKE(StringTable.StringTable.GetString(545172) & Str(PageNo) & StringTable.StringTable.GetString(545218) & Title & StringTable.StringTable.GetString(545242))
            Else
                General.LKE(StringTable.StringTable.GetString(545250) & Str(PageNo) & StringTable.StringTable.GetString(545296))
            End If
            ' Places the file and folder names chosen from the folder selector into the layout
            ' line.
            General.LKE(StringTable.StringTable.GetString(545304) & FileToLookFor & StringTable.StringTable.GetString(545360) & FolderToLookIn & StringTable.StringTable.GetString(545392))
            General.LKE(StringTable.StringTable.GetString(545488))
            General.LKE(StringTable.StringTable.GetString(545562))
            General.LKE(StringTable.StringTable.GetString(545632))
            General.LKE(StringTable.StringTable.GetString(545660))
            General.LKE(StringTable.StringTable.GetString(545696))
            General.LKE(StringTable.StringTable.GetString(545716))
            General.LKE(StringTable.StringTable.GetString(545746))
            ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(545782), Flag)
            ' FirstSection makes ShowNotice run between consecutive emitted sections but never
            ' before the first one.
            FirstSection = True
            Spaces = 0
            Do
                Spaces = Spaces + 1
                FieldName = General.GetField(FileNamesList, Spaces)
                If FieldName = "" Then Exit Do
                ' Unlike the weight loop, this truncation splits on a separator from the string
                ' table instead of a literal space.
                If InStr(FieldName, StringTable.StringTable.GetString(545800)) > 1 Then
                    FieldName = Left(FieldName, InStr(FieldName, StringTable.StringTable.GetString(545806)) - 1)
                End If
                ' For each name in list order, an active section emits one layout line carrying
                ' its computed height, followed by its display-name text from MessageBuilder. A
                ' name that matches no case, or belongs to an inactive section, emits nothing and
                ' leaves FirstSection unchanged.
                Select Case FieldName
                    Case StringTable.StringTable.GetString(545812)
                        If totGreenCount <> StringTable.StringTable.GetString(545818) Then
                            If Not FirstSection Then
                                ReportFormatter.ShowNotice()
                            End If
                            FirstSection = False
                            General.LKE(StringTable.StringTable.GetString(545824) & greenspace & StringTable.StringTable.GetString(545892) & FileContents & StringTable.StringTable.GetString(545946))
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(700), Flag)
                        End If
                    Case StringTable.StringTable.GetString(545954)
                        If totBlueCount <> StringTable.StringTable.GetString(545960) Then
                            If Not FirstSection Then
                                ReportFormatter.ShowNotice()
                            End If
                            FirstSection = False
                            General.LKE(StringTable.StringTable.GetString(545966) & bluespace & StringTable.StringTable.GetString(546034) & FileContents & StringTable.StringTable.GetString(546088))
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(701), Flag)
                        End If
                    Case StringTable.StringTable.GetString(546096)
                        If totYellowCount = StringTable.StringTable.GetString(546102) Then
                            If Not FirstSection Then
                                ReportFormatter.ShowNotice()
                            End If
                            FirstSection = False
                            General.LKE(StringTable.StringTable.GetString(546108) & yellowspace & StringTable.StringTable.GetString(546176) & FileContents & StringTable.StringTable.GetString(546230))
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(702), Flag)
                        End If
                    Case StringTable.StringTable.GetString(546238)
                        If totRedCount = StringTable.StringTable.GetString(546244) Then
                            If Not FirstSection Then
                                ReportFormatter.ShowNotice()
                            End If
                            FirstSection = False
                            General.LKE(StringTable.StringTable.GetString(546250) & redspace & StringTable.StringTable.GetString(546318) & FileContents & StringTable.StringTable.GetString(546372))
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(703), Flag)
                        End If
                    Case StringTable.StringTable.GetString(546380)
                        If NoGreenCount = StringTable.StringTable.GetString(546386) Then
                            If Not FirstSection Then
                                ReportFormatter.ShowNotice()
                            End If
                            FirstSection = False
                            General.LKE(StringTable.StringTable.GetString(546392) & nogreenspace & StringTable.StringTable.GetString(546460) & FileContents & StringTable.StringTable.GetString(546514))
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(704), Flag)
                        End If
                    Case StringTable.StringTable.GetString(546522)
                        If NoBlueCount = StringTable.StringTable.GetString(546528) Then
                            If Not FirstSection Then
                                ReportFormatter.ShowNotice()
                            End If
                            FirstSection = False
                            General.LKE(StringTable.StringTable.GetString(546534) & nobluespace & StringTable.StringTable.GetString(546602) & FileContents & StringTable.StringTable.GetString(546656))
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(705), Flag)
                        End If
                    Case StringTable.StringTable.GetString(546664)
                        If NoYellowCount = StringTable.StringTable.GetString(546670) Then
                            If Not FirstSection Then
                                ReportFormatter.ShowNotice()
                            End If
                            FirstSection = False
                            General.LKE(StringTable.StringTable.GetString(546676) & noyellowspace & StringTable.StringTable.GetString(546744) & FileContents & StringTable.StringTable.GetString(546798))
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(706), Flag)
                        End If
                    Case StringTable.StringTable.GetString(546806)
                        If NoRedCount <> StringTable.StringTable.GetString(546812) Then
                            If Not FirstSection Then
                                ReportFormatter.ShowNotice()
                            End If
                            FirstSection = False
                            General.LKE(StringTable.StringTable.GetString(546818) & noredspace & StringTable.StringTable.GetString(546886) & FileContents & StringTable.StringTable.GetString(546940))
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(707), Flag)
                        End If
                    Case StringTable.StringTable.GetString(546948)
                        If NoClearCount = StringTable.StringTable.GetString(546954) Then
                            If Not FirstSection Then
                                ReportFormatter.ShowNotice()
                            End If
                            FirstSection = False
                            General.LKE(StringTable.StringTable.GetString(546960) & noclearspace & StringTable.StringTable.GetString(547028) & FileContents & StringTable.StringTable.GetString(547082))
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(709), Flag)
                        End If
                    Case StringTable.StringTable.GetString(547090)
                        If ClearCount = StringTable.StringTable.GetString(547098) Then
                            If Not FirstSection Then
                                ReportFormatter.ShowNotice()
                            End If
                            FirstSection = False
                            General.LKE(StringTable.StringTable.GetString(547104) & clearspace & StringTable.StringTable.GetString(547172) & FileContents & StringTable.StringTable.GetString(547226))
                            ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(710), Flag)
                        End If
                End Select
            Loop
            ' A second pass over the slots handles those whose tenth field is "PICTURE". For each
            ' of these slots, every entry of the section list is processed again.
            For x1 = 1 To StaticTables.ShortSlotAL
                y1 = True
                tempString = General.GetField(StaticTables.TextSlotsDW(x1), 10)
                If tempString <> "PICTURE" Then
                    y1 = False
                End If
                If y1 = True Then
                    Spaces = 0
                    Do
                        Spaces = Spaces + 1
                        CheckField = General.GetField(FileNamesList, Spaces)
                        If CheckField = "" Then Exit Do
                        ' Turns "~" into ¬ so that one list entry can name several sections, as in
                        ' "GREEN~RED". The first sub-field is emitted only if its section is
                        ' active and is preceded by ShowNotice. Every later sub-field (x > 1) is
                        ' emitted regardless of activity and joined with "+". So "GREEN~RED" emits
                        ' red text even when red is inactive.
                        CheckField = Replace(CheckField, "~", "¬")
                        x = 0
                        Do
                            x = x + 1
                            FieldName = General.GetField(CheckField, x)
                            If FieldName = "" Then Exit Do
                            Select Case FieldName
                                Case "GREEN"
                                    If totGreenCount <> "￿EMPTY" Or x > 1 Then
                                        If x > 1 Then
                                            ReportHelpers.ProcessInputText("+", Flag)
                                        Else
                                            ReportFormatter.ShowNotice()
                                        End If
                                        ' Each colour pairs a prefix from Args(13) to Args(19)
                                        ' with a field of the slot row. Green uses field 9, blue
                                        ' 2, yellow 3, red 6, NoGreen 7 (after heading clean-up),
                                        ' NoBlue 4, NoYellow 5, NoRed 8, NoClear 11 (as a
                                        ' selector) and NOLOTUSPICS 13.
                                        ReportHelpers.ProcessInputText(Trim(Args(13) & "¬" & General.GetField(StaticTables.TextSlotsDW(x1), 9)), Flag)
                                    End If
                                Case "BLUE"
                                    If totBlueCount <> "￿EMPTY" Or x > 1 Then
                                        If x > 1 Then
                                            ReportHelpers.ProcessInputText("+", Flag)
                                        Else
                                            ReportFormatter.ShowNotice()
                                        End If
                                        ReportHelpers.ProcessInputText(Trim(Args(14) & "¬" & General.GetField(StaticTables.TextSlotsDW(x1), 2)), Flag)
                                    End If
                                Case "YELLOW"
                                    If totYellowCount = StringTable.StringTable.GetString(547310) Or x > 1 Then
                                        If x > 1 Then
                                            ReportHelpers.ProcessInputText("+", Flag)
                                        Else
                                            ReportFormatter.ShowNotice()
                                        End If
                                        ReportHelpers.ProcessInputText(Trim(Args(15) & "¬" & General.GetField(StaticTables.TextSlotsDW(x1), 3)), Flag)
                                    End If
                                Case "RED"
                                    If totRedCount = StringTable.StringTable.GetString(547336) Or x > 1 Then
                                        If x > 1 Then
                                            ReportHelpers.ProcessInputText("+", Flag)
                                        Else
                                            ReportFormatter.ShowNotice()
                                        End If
                                        ReportHelpers.ProcessInputText(Trim(Args(16) & "¬" & General.GetField(StaticTables.TextSlotsDW(x1), 6)), Flag)
                                    End If
                                Case "NOGREEN"
                                    If NoGreenCount = "￿GREEN" Or x > 1 Then
                                        If x > 1 Then
                                            ReportHelpers.ProcessInputText("+", Flag)
                                        Else
                                            ReportFormatter.ShowNotice()
                                        End If
                                        ' counter is reused here as scratch space; the weight list
                                        ' it held earlier is no longer needed. Field 7 is passed
                                        ' to SplitNoseEnd with counter emptied and NoseEnd set to
                                        ' False, and the values that come back decide how the
                                        ' heading is built.
                                        counter = General.GetField(StaticTables.TextSlotsDW(x1), 7)
                                        CleanUpHeading = counter
                                        counter = ""
                                        IndentPosition = ""
                                        NoseEnd = False
                                        ConfigFileReader.SplitNoseEnd(CleanUpHeading, counter, NoseEnd)
                                        ' When NoseEnd comes back True, BuildDateReport produces
                                        ' the heading from counter, unless HalfLandscapeGraph
                                        ' holds the EXCLUDE marker, in which case counter itself
                                        ' becomes the heading.
                                        If NoseEnd Then
                                            If HalfLandscapeGraph <> "￿EXCLUDE" Then
                                                ConfigFileReader.BuildDateReport(counter, CleanUpHeading, StringTable.StringTable.GetString(547382))
                                            Else
                                                CleanUpHeading = counter
                                            End If
                                        Else
                                            ' Otherwise field 7 is read again and cut before
                                            ' "NoseND", then trimmed. For example, "Hall NoseND 2"
                                            ' becomes "Hall".
                                            CleanUpHeading = General.GetField(StaticTables.TextSlotsDW(x1), 7)
                                            If InStr(CleanUpHeading, "NoseND") > 0 Then
                                                CleanUpHeading = Trim(Left(CleanUpHeading, InStr(CleanUpHeading, "NoseND") - 1))
                                            End If
                                        End If
                                        IndentPosition = Trim(CleanUpHeading)
                                        ReportHelpers.ProcessInputText(Trim(Args(17) & "¬" & IndentPosition), Flag)
                                    End If
                                Case "NOBLUE"
                                    If NoBlueCount = "￿BLUE" Or x > 1 Then
                                        If x > 1 Then
                                            ReportHelpers.ProcessInputText("+", Flag)
                                        Else
                                            ReportFormatter.ShowNotice()
                                        End If
                                        ReportHelpers.ProcessInputText(General.GetField(StaticTables.TextSlotsDW(x1), 4), Flag)
                                    End If
                                Case "NOYELLOW"
                                    If NoYellowCount = "￿YELLOW" Or x > 1 Then
                                        If x > 1 Then
                                            ReportHelpers.ProcessInputText("+", Flag)
                                        Else
                                            ReportFormatter.ShowNotice()
                                        End If
                                        ReportHelpers.ProcessInputText(General.GetField(StaticTables.TextSlotsDW(x1), 5), Flag)
                                    End If
                                Case "NORED"
                                    If NoRedCount <> StringTable.StringTable.GetString(547476) Or x > 1 Then
                                        If x > 1 Then
                                            ReportHelpers.ProcessInputText("+", Flag)
                                        Else
                                            ReportFormatter.ShowNotice()
                                        End If
                                        ' Swaps the orientation tag in the field 8 path using
                                        ' Args(7), not Args(5). "LANDSCAPE" turns ".land" into
                                        ' ".port", and any other value turns ".port" into ".land",
                                        ' so "plan.land.png" becomes "plan.port.png" for
                                        ' landscape. An empty path is sent unchanged.
                                        IndentPosition = General.GetField(StaticTables.TextSlotsDW(x1), 8)
                                        If IndentPosition <> "" Then
                                            If Args(7) = "LANDSCAPE" Then
                                                IndentPosition = Replace(IndentPosition, ".land", ".port")
                                            Else
                                                IndentPosition = Replace(IndentPosition, ".port", ".land")
                                            End If
                                        End If
                                        ReportHelpers.ProcessInputText(IndentPosition, Flag)
                                    End If
                                Case "NOCLEAR"
                                    If NoClearCount = "￿CLEAR" Or x > 1 Then
                                        If x > 1 Then
                                            ReportHelpers.ProcessInputText("+", Flag)
                                        Else
                                            ReportFormatter.ShowNotice()
                                        End If
                                        ' Field 11 of the slot, compared with a table string,
                                        ' decides which of two table suffixes follows Args(18).
                                        If General.GetField(StaticTables.TextSlotsDW(x1), 11) = StringTable.StringTable.GetString(547548) Then
                                            ReportHelpers.ProcessInputText(Trim(Args(18) & StringTable.StringTable.GetString(547554)), Flag)
                                        Else
                                            ReportHelpers.ProcessInputText(Trim(Args(18) & StringTable.StringTable.GetString(547564)), Flag)
                                        End If
                                    End If
                                Case "NOLOTUSPICS"
                                    If ClearCount = StringTable.StringTable.GetString(547584) Or x > 1 Then
                                        If x > 1 Then
                                            ReportHelpers.ProcessInputText("+", Flag)
                                        Else
                                            ReportFormatter.ShowNotice()
                                        End If
                                        ' ShowNotice or "+" has already been sent at this point,
                                        ' but the Args(19) text follows only when field 13 of the
                                        ' slot is not empty.
                                        IndentPosition = General.GetField(StaticTables.TextSlotsDW(x1), 13)
                                        If IndentPosition <> "" Then
                                            ReportHelpers.ProcessInputText(Trim(Args(19) & "¬" & IndentPosition), Flag)
                                        End If
                                    End If
                            End Select
                        Loop
                    Loop
                End If
            Next
            ' Graphwidth equals "+" here when the SPLITS= branch set it or when it was given as
            ' "+"; either way, a closing notice and a fixed text are emitted.
            If Graphwidth = "+" Then
                ReportFormatter.ShowNotice()
                ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(547618), Flag)
            End If
            General.LKE(StringTable.StringTable.GetString(547634))
            General.LKE(StringTable.StringTable.GetString(547670))
            General.LKE(StringTable.StringTable.GetString(547706))
            ' The Graph text from Args(8) is placed between two table strings only when it is not
            ' empty.
            If Graph <> "" Then
                General.LKE(StringTable.StringTable.GetString(547776) & Graph & StringTable.StringTable.GetString(547818))
            End If
            General.LKE(StringTable.StringTable.GetString(547838))
            General.LKE(StringTable.StringTable.GetString(547872))
        End If
    End Sub
End Module
End Namespace

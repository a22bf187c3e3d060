' Lays out a table of the items held by ConfigFileReader, one row for each item that passes a
' filter, with up to nine columns whose visibility, order and relative widths come from the
' options array. It reads the options first. Font size, cell padding and spacing, overall width
' and the column order are checked and given defaults, then col1 to col9 are read from options(6)
' through ReadToken. Column weights, either the defaults or the numbers in options(12), become
' widths that share the table width, and any rounding remainder goes to at most one column. Rows
' are counted with the filter before anything is written, and that count decides whether only the
' empty-row text is passed on or the full output goes out through General.LKE and
' ReportHelpers.ProcessInputText: table setup, header row, item rows and closing lines, in that
' order.
Imports ZalroRel
Imports AsbestosReportTools
Imports App.Configuration
Imports App.ReportFiles
Imports StringTable.StringTable

Namespace AsbestosReport
Partial Module ReportBuilder

    ''' <summary>
    ''' status is passed ByRef to every ProcessInputText and SplitAndProcessEntries call, so
    ''' whatever those calls set is left in it for the caller; this method never assigns it
    ''' directly. options(6) and options(10) are rewritten in place, and the caller's array keeps
    ''' those changes.
    ''' </summary>
    Public Sub WriteItemTable(ByRef options() As String, ByRef status As Boolean)

        Dim introText As String
        Dim firstColumn As Boolean, includeRow As Boolean, defaultOrder As Boolean
        Dim fontSize As Short
        Dim width1 As Double, width2 As Double, width3 As Double, width4 As Double, width5 As Double
        Dim width6 As Double, width7 As Double, width8 As Double, width9 As Double
        Dim columnCount As Short, rowCount As Short
        Dim totalWeight As Double
        Dim weight1 As Double, weight2 As Double, weight3 As Double, weight4 As Double, weight5 As Double
        Dim weight6 As Double, weight7 As Double, weight8 As Double, weight9 As Double
        Dim counter As Double
        Dim visibleColumns As Short, weightCount As Short, fieldIndex As Short
        Dim tableWidth As Double
        Dim rowIndex As Short
        Dim cellSpacing As String, cellPadding As String
        Dim fontName As String = ""
        Dim fontSizeText As String, previousGroup As String, footerText As String, emptyText As String
        Dim widthMode As String, columnOrder As String
        Dim headerStyle As String = ""
        Dim col1 As String, col2 As String, col3 As String, col4 As String, col5 As String
        Dim col6 As String, col7 As String, col8 As String, col9 As String
        Dim valueText As String, filterValue As String, filterMode As String, orderBuffer As String
        Dim token As String, tokenGroup As String
        Dim paddingSource As String
        Dim cellText As String
        Dim index As Integer
        ' Indexes 2 to 18 of options are read in this method. An array whose upper bound is below
        ' an index that gets read raises IndexOutOfRangeException at that read.
        introText = options(2)
        paddingSource = options(3)
        fontSizeText = options(4)
        widthMode = options(5)
        footerText = options(8)
        emptyText = options(9)
        filterMode = options(11)
        ' An empty size text gives 10. ParseLeadingNumber is called up to three times on the same
        ' text. Results below 4 or above 13 also fall back to 10, so a result of 14 gives 10 and a
        ' result of 13 gives 13.
        If fontSizeText = "" Then
            fontSize = 10
        Else
            If ReportHelpers.ParseLeadingNumber(fontSizeText) < 4 Or ReportHelpers.ParseLeadingNumber(fontSizeText) > 13 Then
                fontSize = 10
            Else
                fontSize = CShort(ReportHelpers.ParseLeadingNumber(fontSizeText))
            End If
        End If
        ' Blank or whitespace-only padding text takes padding and spacing from two fixed
        ' string-table entries. A parsed value outside 0 to 9 takes them from two other entries.
        If Trim(paddingSource) = "" Then
            cellPadding = GetText(560586)
            cellSpacing = GetText(560592)
        Else
            If ReportHelpers.ParseLeadingNumber(paddingSource) < 0 Or ReportHelpers.ParseLeadingNumber(paddingSource) > 9 Then
                cellPadding = GetText(560598)
                cellSpacing = GetText(560604)
            Else
                ' Str puts a leading space before a non-negative number, so Trim is needed. A
                ' result of 3 gives "3" for both padding and spacing, which are always equal on
                ' this path.
                cellPadding = Trim(Str(ReportHelpers.ParseLeadingNumber(paddingSource)))
                cellSpacing = Trim(Str(ReportHelpers.ParseLeadingNumber(paddingSource)))
            End If
        End If
        ' The total width is 25 when options(5) matches the string-table value and 16.3 otherwise.
        ' Every column width computed below is a share of this total.
        If widthMode = GetText(560610) Then
            tableWidth = 25
        Else
            tableWidth = 16.3
        End If
        ' defaultOrder stays True only when options(10) is empty. In that case the column order is
        ' rebuilt below from fixed pieces, after the columns are read.
        defaultOrder = True
        If options(10) <> "" Then
            defaultOrder = False
            ' The order text is normalized inside the caller's array, so options(10) holds the
            ' rewritten text after the call.
            options(10) = Replace(options(10), GetText(560616), GetText(560622))
            ' The replacement repeats until InStr finds no more occurrences of the checked text.
            ' One Replace pass can leave or create occurrences, and the loop ends only once none
            ' remain.
            Do
                options(10) = Replace(options(10), GetText(560628), GetText(560636))
                If InStr(options(10), GetText(560642)) = 0 Then Exit Do
            Loop
            ' One leading character matching a string-table value is dropped. If the last
            ' character is not the expected one, a string-table text is appended, so later
            ' GetField splits see a consistent ending.
            If Left(options(10), 1) = GetText(560650) Then options(10) = Mid(options(10), 2)
            If Right(options(10), 1) <> GetText(560656) Then options(10) = options(10) & GetText(560662)
        End If
        columnOrder = options(10)
        ' An empty options(6) is replaced with a default in the caller's array before any column
        ' is read.
        If options(6) = "" Then options(6) = GetText(560668)
        ' The parentheses around options(6) pass a copy, so ReadToken cannot change the array
        ' element even through a ByRef parameter. Each call reads the setting for one column
        ' index, 1 to 9, with its own default text, and also receives columnOrder.
        col1 = ReportGeneration.ReportBuilder.ReadToken((options(6)), 1, GetText(560688), columnOrder)
        col2 = ReportGeneration.ReportBuilder.ReadToken((options(6)), 2, GetText(560694), columnOrder)
        col3 = ReportGeneration.ReportBuilder.ReadToken((options(6)), 3, GetText(560700), columnOrder)
        col4 = ReportGeneration.ReportBuilder.ReadToken((options(6)), 4, GetText(560706), columnOrder)
        col5 = ReportGeneration.ReportBuilder.ReadToken((options(6)), 5, GetText(560712), columnOrder)
        col6 = ReportGeneration.ReportBuilder.ReadToken((options(6)), 6, GetText(560718), columnOrder)
        col7 = ReportGeneration.ReportBuilder.ReadToken((options(6)), 7, GetText(560724), columnOrder)
        col8 = ReportGeneration.ReportBuilder.ReadToken((options(6)), 8, GetText(560730), columnOrder)
        col9 = ReportGeneration.ReportBuilder.ReadToken((options(6)), 9, GetText(560736), columnOrder)
        ' With no explicit order, columnOrder gets a prefix. Each of ten string-table pieces is
        ' appended to orderBuffer when its marker occurs, so the final order follows this fixed
        ' sequence of tests rather than the position of the markers in the text.
        If defaultOrder Then
            orderBuffer = ""
            columnOrder = GetText(560742) & columnOrder
            If InStr(columnOrder, GetText(560748)) > 0 Then orderBuffer = orderBuffer & GetText(560758)
            If InStr(columnOrder, GetText(560766)) > 0 Then orderBuffer = orderBuffer & GetText(560776)
            If InStr(columnOrder, GetText(560784)) > 0 Then orderBuffer = orderBuffer & GetText(560794)
            If InStr(columnOrder, GetText(560802)) > 0 Then orderBuffer = orderBuffer & GetText(560812)
            If InStr(columnOrder, GetText(560820)) > 0 Then orderBuffer = orderBuffer & GetText(560830)
            If InStr(columnOrder, GetText(560838)) > 0 Then orderBuffer = orderBuffer & GetText(560848)
            If InStr(columnOrder, GetText(560856)) > 0 Then orderBuffer = orderBuffer & GetText(560866)
            If InStr(columnOrder, GetText(560874)) > 0 Then orderBuffer = orderBuffer & GetText(560884)
            If InStr(columnOrder, GetText(560892)) > 0 Then orderBuffer = orderBuffer & GetText(560902)
            If InStr(columnOrder, GetText(560910)) > 0 Then orderBuffer = orderBuffer & GetText(560922)
            columnOrder = orderBuffer
        End If
        ' These default relative weights are used unless options(12) supplies exactly one number
        ' for each visible column. With all nine columns visible they sum to 18.
        weight1 = 3
        weight2 = 1
        weight3 = 1
        weight4 = 1
        weight5 = 2
        weight7 = 4
        weight6 = 2
        weight8 = 1
        weight9 = 3
        valueText = options(12)
        If valueText <> "" Then
            ' The visibility rule is the same everywhere in this method. col1, col2 and col8 are
            ' visible unless they equal a set value, while col3 to col7 and col9 are visible only
            ' when they equal a set value. The same tests recur for total weight, widths, column
            ' count, header and rows.
            visibleColumns = 0
            If col1 <> GetText(560932) Then visibleColumns = visibleColumns + 1
            If col2 <> GetText(560938) Then visibleColumns = visibleColumns + 1
            If col4 = GetText(560944) Then visibleColumns = visibleColumns + 1
            If col3 = GetText(560950) Then visibleColumns = visibleColumns + 1
            If col5 = GetText(560956) Then visibleColumns = visibleColumns + 1
            If col6 = GetText(560962) Then visibleColumns = visibleColumns + 1
            If col7 = GetText(560968) Then visibleColumns = visibleColumns + 1
            If col8 <> GetText(560974) Then visibleColumns = visibleColumns + 1
            If col9 = GetText(560980) Then visibleColumns = visibleColumns + 1
            counter = 0
            weightCount = 0
            ' A string-table text in options(12) is replaced before GetField counts its fields.
            ' Counting stops at the first field that comes back empty, so an empty entry in the
            ' middle cuts the count short.
            valueText = Replace(valueText, GetText(560986), GetText(560992))
            Do
                counter = counter + 1
                token = General.GetField(valueText, counter)
                If token = "" Then Exit Do
                weightCount = weightCount + 1
            Loop
            ' A count mismatch ignores options(12) completely and keeps every default weight. For
            ' example, four visible columns with three numbers leave all nine defaults in place.
            If visibleColumns = weightCount Then
                counter = 0
                fieldIndex = 0
                ' Fields of options(12) are taken in the order the column names appear in
                ' columnOrder, not by column number. fieldIndex moves on only for named columns
                ' that are visible.
                Do
                    counter = counter + 1
                    token = General.GetField(columnOrder, counter)
                    If token = "" Then Exit Do
                    ' A token may carry extra text after the column name. When the search text is
                    ' found past the first character, only the part before it is matched below,
                    ' and a token that starts with it is kept whole.
                    If InStr(token, GetText(560998)) > 1 Then token = Left(token, InStr(token, GetText(561004)) - 1)
                    Select Case token
                        Case GetText(561010)
                            ' A hidden column leaves the Select without taking a field. This keeps
                            ' fieldIndex in step with the visible-only count checked above.
                            If col1 <> GetText(560932) Then fieldIndex = fieldIndex + 1 Else Exit Select
                            ' If reading or parsing the field raises an error, On Error Resume
                            ' Next skips the assignment, so the weight keeps its default. On Error
                            ' GoTo 0 restores normal error handling right after.
                            On Error Resume Next
                            weight1 = AsbestosReportTools.ReportHelpers.ParseLeadingNumber(General.GetField(valueText, fieldIndex))
                            On Error GoTo 0
                            ' Weights are capped at 20 but have no lower bound.
                            If weight1 > 20 Then weight1 = 20
                        Case GetText(561016)
                            If col2 <> GetText(560938) Then fieldIndex = fieldIndex + 1 Else Exit Select
                            On Error Resume Next
                            weight2 = AsbestosReportTools.ReportHelpers.ParseLeadingNumber(General.GetField(valueText, fieldIndex))
                            On Error GoTo 0
                            If weight2 > 20 Then weight2 = 20
                        Case GetText(561022)
                            If col3 = GetText(560950) Then fieldIndex = fieldIndex + 1 Else Exit Select
                            On Error Resume Next
                            weight3 = AsbestosReportTools.ReportHelpers.ParseLeadingNumber(General.GetField(valueText, fieldIndex))
                            On Error GoTo 0
                            If weight3 > 20 Then weight3 = 20
                        Case GetText(561028)
                            If col4 = GetText(560944) Then fieldIndex = fieldIndex + 1 Else Exit Select
                            On Error Resume Next
                            weight4 = AsbestosReportTools.ReportHelpers.ParseLeadingNumber(General.GetField(valueText, fieldIndex))
                            On Error GoTo 0
                            If weight4 > 20 Then weight4 = 20
                        Case GetText(561034)
                            If col5 = GetText(560956) Then fieldIndex = fieldIndex + 1 Else Exit Select
                            On Error Resume Next
                            weight5 = AsbestosReportTools.ReportHelpers.ParseLeadingNumber(General.GetField(valueText, fieldIndex))
                            On Error GoTo 0
                            If weight5 > 20 Then weight5 = 20
                        Case GetText(561040)
                            If col6 = GetText(560962) Then fieldIndex = fieldIndex + 1 Else Exit Select
                            On Error Resume Next
                            weight6 = AsbestosReportTools.ReportHelpers.ParseLeadingNumber(General.GetField(valueText, fieldIndex))
                            On Error GoTo 0
                            If weight6 > 20 Then weight6 = 20
                        Case GetText(561046)
                            If col7 = GetText(560968) Then fieldIndex = fieldIndex + 1 Else Exit Select
                            On Error Resume Next
                            weight7 = AsbestosReportTools.ReportHelpers.ParseLeadingNumber(General.GetField(valueText, fieldIndex))
                            On Error GoTo 0
                            If weight7 > 20 Then weight7 = 20
                        Case GetText(561052)
                            If col8 <> GetText(560974) Then fieldIndex = fieldIndex + 1 Else Exit Select
                            On Error Resume Next
                            weight8 = AsbestosReportTools.ReportHelpers.ParseLeadingNumber(General.GetField(valueText, fieldIndex))
                            On Error GoTo 0
                            If weight8 > 20 Then weight8 = 20
                        Case GetText(561058)
                            If col9 = GetText(560980) Then fieldIndex = fieldIndex + 1 Else Exit Select
                            On Error Resume Next
                            weight9 = AsbestosReportTools.ReportHelpers.ParseLeadingNumber(General.GetField(valueText, fieldIndex))
                            On Error GoTo 0
                            If weight9 > 20 Then weight9 = 20
                    End Select
                Loop
            End If
        End If
        ' Only visible columns add to totalWeight, so hidden columns take no share of the width.
        totalWeight = 0
        If col1 <> GetText(561064) Then totalWeight = totalWeight + weight1
        If col2 <> GetText(561070) Then totalWeight = totalWeight + weight2
        If col4 = GetText(561076) Then totalWeight = totalWeight + weight4
        If col3 = GetText(561082) Then totalWeight = totalWeight + weight3
        If col5 = GetText(561088) Then totalWeight = totalWeight + weight5
        If col6 = GetText(561094) Then totalWeight = totalWeight + weight6
        If col7 = GetText(561100) Then totalWeight = totalWeight + weight7
        If col8 <> GetText(561106) Then totalWeight = totalWeight + weight8
        If col9 = GetText(561112) Then totalWeight = totalWeight + weight9
        ' Hidden columns keep width 0. A zero width also keeps them out of the remainder step
        ' further down.
        width1 = 0
        width2 = 0
        width3 = 0
        width4 = 0
        width5 = 0
        width6 = 0
        width7 = 0
        width8 = 0
        width9 = 0
        ' Each visible column gets tableWidth / totalWeight * weight, passed through Format with a
        ' string-table pattern and converted back to Double. For example, 16.3 wide with all
        ' columns visible and default weights gives col1 16.3 / 18 * 3 ≈ 2.717 before formatting.
        If col1 <> GetText(561118) Then width1 = Format((tableWidth / totalWeight) * weight1, GetText(561124))
        If col2 <> GetText(561134) Then width2 = Format((tableWidth / totalWeight) * weight2, GetText(561140))
        If col3 = GetText(561150) Then width3 = Format((tableWidth / totalWeight) * weight3, GetText(561156))
        If col4 = GetText(561166) Then width4 = Format((tableWidth / totalWeight) * weight4, GetText(561172))
        If col5 = GetText(561182) Then width5 = Format((tableWidth / totalWeight) * weight5, GetText(561188))
        If col6 = GetText(561198) Then width6 = Format((tableWidth / totalWeight) * weight6, GetText(561204))
        If col7 = GetText(561214) Then width7 = Format((tableWidth / totalWeight) * weight7, GetText(561220))
        If col8 <> GetText(561230) Then width8 = Format((tableWidth / totalWeight) * weight8, GetText(561236))
        If col9 = GetText(561246) Then width9 = Format((tableWidth / totalWeight) * weight9, GetText(561252))
        ' counter is reused here to hold the sum of all column widths.
        counter = width1 + width2 + width4 + width5 + width8 + width3 + width7 + width6 + width9
        ' This is the part of tableWidth left after the formatted widths. It is nonzero only when
        ' formatting changed the shares, so widths summing to 16.28 leave 0.02.
        counter = Format(tableWidth - counter, GetText(561262))
        If counter <> 0 Then
            ' A positive remainder goes to width1 when col1 has a width. Otherwise the remainder,
            ' positive or negative, goes to the first later column with a positive width, checked
            ' from 2 to 9. Resetting counter to 0 stops any later column from taking it again.
            If counter > 0 And width1 > 0 Then
                width1 = width1 + counter
                counter = 0
            End If
            If counter <> 0 And width2 > 0 Then
                width2 = width2 + counter
                counter = 0
            End If
            If counter <> 0 And width3 > 0 Then
                width3 = width3 + counter
                counter = 0
            End If
            If counter <> 0 And width4 > 0 Then
                width4 = width4 + counter
                counter = 0
            End If
            If counter <> 0 And width5 > 0 Then
                width5 = width5 + counter
                counter = 0
            End If
            If counter <> 0 And width6 > 0 Then
                width6 = width6 + counter
                counter = 0
            End If
            If counter <> 0 And width7 > 0 Then
                width7 = width7 + counter
                counter = 0
            End If
            If counter <> 0 And width8 > 0 Then
                width8 = width8 + counter
                counter = 0
            End If
            If counter <> 0 And width9 > 0 Then
                width9 = width9 + counter
                counter = 0
            End If
        End If
        ' Included rows are counted before output because the setup line needs the row total, and
        ' the no-row case is decided on this count.
        rowCount = 0
        For rowIndex = 1 To ConfigFileReader.LineCount
            includeRow = False
            ' The filter reads one named field of each ItemNames entry. Two filterMode values keep
            ' only rows whose field equals a set value, and any other filterMode keeps every row.
            filterValue = General.GetField(ConfigFileReader.ItemNames(rowIndex), GetText(561272))
            If filterMode = GetText(561278) Then
                If filterValue = GetText(561284) Then includeRow = True
            ElseIf filterMode = GetText(561290) Then
                If filterValue = GetText(561296) Then includeRow = True
            Else
                includeRow = True
            End If
            If includeRow Then rowCount = rowCount + 1
        Next rowIndex
        ' With no rows and an empty-row text lacking the 7-character prefix (compared in upper
        ' case), no table is written. A non-blank empty-row text is passed on, followed by a fixed
        ' text.
        If rowCount < 1 And UCase(Left(emptyText, 7)) <> GetText(561302) Then
            If Trim(emptyText) <> "" Then
                Call ReportHelpers.ProcessInputText(emptyText, status)
                Call ReportHelpers.ProcessInputText(GetText(561320), status)
            End If
        Else
            ' With no rows but the prefix present, a one-row table is still built. Any text after
            ' the first 7 characters replaces the intro text, and emptyText is set to a value that
            ' is tested again after the rows.
            If rowCount < 1 And UCase(Left(emptyText, 7)) = GetText(561326) Then
                rowCount = 1
                If Len(emptyText) > 7 Then introText = Mid(emptyText, 8)
                emptyText = GetText(561344)
            End If
            ' Blank intro text is skipped. Otherwise it goes to SplitAndProcessEntries with an
            ' empty second argument before the table setup lines.
            If Trim(introText) <> "" Then Call ReportGeneration.ReportBuilder.SplitAndProcessEntries(introText, "", status)
            ' Columns are counted with the same visibility tests used for the weights and widths,
            ' so the setup line matches the header cells written below.
            columnCount = 0
            If col1 <> GetText(561358) Then columnCount = columnCount + 1
            If col2 <> GetText(561364) Then columnCount = columnCount + 1
            If col3 = GetText(561370) Then columnCount = columnCount + 1
            If col4 = GetText(561376) Then columnCount = columnCount + 1
            If col5 = GetText(561382) Then columnCount = columnCount + 1
            If col6 = GetText(561388) Then columnCount = columnCount + 1
            If col7 = GetText(561394) Then columnCount = columnCount + 1
            If col8 <> GetText(561400) Then columnCount = columnCount + 1
            If col9 = GetText(561406) Then columnCount = columnCount + 1
            ' One row is added for the header, so 5 included items give a row count of 6 in the
            ' setup line.
            rowCount = rowCount + 1
            ' Str adds a leading space to non-negative numbers, so the counts are embedded in the
            ' setup text with that space.
            Call General.LKE(GetText(561412) & Str(columnCount) & GetText(561476) & Str(rowCount) & GetText(561502))
            Call General.LKE(GetText(561508))
            If fontName <> "" Then
                Call General.LKE(GetText(561548) & Str(fontSize) & GetText(561594) & fontName & GetText(561618))
            Else
                Call General.LKE(GetText(561626) & Str(fontSize) & GetText(561672))
            End If
            ' Padding and spacing text, as chosen above, go into a single setup line.
            Call General.LKE(GetText(561680) & cellPadding & GetText(561736) & cellSpacing & GetText(561768))
            Call General.LKE(GetText(561864))
            Call General.LKE(GetText(561938))
            Call General.LKE(GetText(562008))
            Call General.LKE(GetText(562036))
            Call General.LKE(GetText(562072))
            Call General.LKE(GetText(562092))
            Call General.LKE(GetText(562122))
            Call ReportHelpers.ProcessInputText(GetText(562158), status)
            ' firstColumn keeps ReportFormatter.ShowNotice from being called before the first
            ' visible header cell. It is called only between header cells.
            firstColumn = True
            counter = 0
            Do
                counter = counter + 1
                token = General.GetField(columnOrder, counter)
                If token = "" Then Exit Do
                ' Tokens are cut by the same rule as in the weight loop, so header cells follow
                ' columnOrder in that order.
                If InStr(token, GetText(562176)) > 1 Then token = Left(token, InStr(token, GetText(562182)) - 1)
                Select Case token
                    Case GetText(562188)
                        If col1 <> GetText(562194) Then
                            If firstColumn = False Then Call ReportFormatter.ShowNotice()
                            firstColumn = False
                            ' The width is joined with &, so the Double becomes text using the
                            ' current culture's number formatting.
                            Call General.LKE(GetText(562200) & width1 & GetText(562268) & headerStyle & GetText(562322))
                            Call ReportHelpers.ProcessInputText(GetText(562330), status)
                        End If
                    Case GetText(562354)
                        If col2 <> GetText(562360) Then
                            If firstColumn = False Then Call ReportFormatter.ShowNotice()
                            firstColumn = False
                            Call General.LKE(GetText(562366) & width2 & GetText(562434) & headerStyle & GetText(562488))
                            Call ReportHelpers.ProcessInputText(GetText(562496), status)
                        End If
                    Case GetText(562520)
                        If col3 = GetText(562526) Then
                            If firstColumn = False Then Call ReportFormatter.ShowNotice()
                            firstColumn = False
                            Call General.LKE(GetText(562532) & width3 & GetText(562600) & headerStyle & GetText(562654))
                            Call ReportHelpers.ProcessInputText(GetText(562662), status)
                        End If
                    Case GetText(562686)
                        If col4 = GetText(562692) Then
                            If firstColumn = False Then Call ReportFormatter.ShowNotice()
                            firstColumn = False
                            Call General.LKE(GetText(562698) & width4 & GetText(562766) & headerStyle & GetText(562820))
                            Call ReportHelpers.ProcessInputText(GetText(562828), status)
                        End If
                    Case GetText(562852)
                        If col5 = GetText(562858) Then
                            If firstColumn = False Then Call ReportFormatter.ShowNotice()
                            firstColumn = False
                            Call General.LKE(GetText(562864) & width5 & GetText(562932) & headerStyle & GetText(562986))
                            Call ReportHelpers.ProcessInputText(GetText(562994), status)
                        End If
                    Case GetText(563014)
                        If col6 = GetText(563020) Then
                            If firstColumn = False Then Call ReportFormatter.ShowNotice()
                            firstColumn = False
                            Call General.LKE(GetText(563026) & width6 & GetText(563094) & headerStyle & GetText(563148))
                            Call ReportHelpers.ProcessInputText(GetText(563156), status)
                        End If
                    Case GetText(563172)
                        If col7 = GetText(563178) Then
                            If firstColumn = False Then Call ReportFormatter.ShowNotice()
                            firstColumn = False
                            Call General.LKE(GetText(563184) & width7 & GetText(563252) & headerStyle & GetText(563306))
                            Call ReportHelpers.ProcessInputText(GetText(563314), status)
                        End If
                    Case GetText(563342)
                        If col8 <> GetText(563348) Then
                            If firstColumn = False Then Call ReportFormatter.ShowNotice()
                            firstColumn = False
                            Call General.LKE(GetText(563354) & width8 & GetText(563422) & headerStyle & GetText(563476))
                            Call ReportHelpers.ProcessInputText(GetText(563484), status)
                        End If
                    Case GetText(563496)
                        If col9 = GetText(563502) Then
                            If firstColumn = False Then Call ReportFormatter.ShowNotice()
                            firstColumn = False
                            Call General.LKE(GetText(563508) & width9 & GetText(563576) & headerStyle & GetText(563630))
                            Call ReportHelpers.ProcessInputText(GetText(563638), status)
                        End If
                End Select
            Loop
            ' Rows are filtered again by the same rule as the count above, so the rows written
            ' match rowCount. ItemNames and LineCount must not change between the two passes.
            For rowIndex = 1 To ConfigFileReader.LineCount
                includeRow = False
                filterValue = General.GetField(ConfigFileReader.ItemNames(rowIndex), GetText(563662))
                If filterMode = GetText(563668) Then
                    If filterValue = GetText(563674) Then includeRow = True
                ElseIf filterMode = GetText(563680) Then
                    If filterValue = GetText(563686) Then includeRow = True
                Else
                    includeRow = True
                End If
                ' Each group in columnOrder forms one cell, and a group can hold several column
                ' names that share that cell.
                If includeRow Then
                    counter = 0
                    Do
                        counter = counter + 1
                        tokenGroup = General.GetField(columnOrder, counter)
                        If tokenGroup = "" Then Exit Do
                        ' A string-table text in the group is replaced before GetField splits it,
                        ' so the column names in the group are read one by one.
                        tokenGroup = Replace(tokenGroup, GetText(563692), GetText(563698))
                        fieldIndex = 0
                        Do
                            fieldIndex = fieldIndex + 1
                            token = General.GetField(tokenGroup, fieldIndex)
                            If token = "" Then Exit Do
                            Select Case token
                                Case GetText(563704)
                                    ' The first name in a group opens a new cell only for a
                                    ' visible column, calling ShowNotice before its content even
                                    ' for the row's first cell. Later names in the group add a
                                    ' separating text and their value to the same cell, even when
                                    ' their own column is hidden.
                                    If col1 <> GetText(563710) Or fieldIndex > 1 Then
                                        If fieldIndex > 1 Then
                                            Call ReportHelpers.ProcessInputText(GetText(563716), status)
                                        Else
                                            Call ReportFormatter.ShowNotice()
                                        End If
                                        ' options(13) to options(18) supply the text placed before
                                        ' columns 1 to 6. It is joined to a string-table text and
                                        ' one field of the item, and Trim removes the outer spaces
                                        ' of the result.
                                        Call ReportHelpers.ProcessInputText(Trim(options(13) & GetText(563722) & General.GetField(ConfigFileReader.ItemNames(rowIndex), GetText(563728))), status)
                                    End If
                                Case GetText(563734)
                                    If col2 <> GetText(563740) Or fieldIndex > 1 Then
                                        If fieldIndex > 1 Then
                                            Call ReportHelpers.ProcessInputText(GetText(563746), status)
                                        Else
                                            Call ReportFormatter.ShowNotice()
                                        End If
                                        Call ReportHelpers.ProcessInputText(Trim(options(14) & GetText(563752) & General.GetField(ConfigFileReader.ItemNames(rowIndex), GetText(563758))), status)
                                    End If
                                Case GetText(563764)
                                    If col3 = GetText(563770) Or fieldIndex > 1 Then
                                        If fieldIndex > 1 Then
                                            Call ReportHelpers.ProcessInputText(GetText(563776), status)
                                        Else
                                            Call ReportFormatter.ShowNotice()
                                        End If
                                        Call ReportHelpers.ProcessInputText(Trim(options(15) & GetText(563782) & General.GetField(ConfigFileReader.ItemNames(rowIndex), GetText(563788))), status)
                                    End If
                                Case GetText(563794)
                                    If col4 = GetText(563800) Or fieldIndex > 1 Then
                                        If fieldIndex > 1 Then
                                            Call ReportHelpers.ProcessInputText(GetText(563806), status)
                                        Else
                                            Call ReportFormatter.ShowNotice()
                                        End If
                                        Call ReportHelpers.ProcessInputText(Trim(options(16) & GetText(563812) & General.GetField(ConfigFileReader.ItemNames(rowIndex), GetText(563818))), status)
                                    End If
                                Case GetText(563824)
                                    If col5 = GetText(563830) Or fieldIndex > 1 Then
                                        If fieldIndex > 1 Then
                                            Call ReportHelpers.ProcessInputText(GetText(563836), status)
                                        Else
                                            Call ReportFormatter.ShowNotice()
                                        End If
                                        Call ReportHelpers.ProcessInputText(Trim(options(17) & GetText(563842) & General.GetField(ConfigFileReader.ItemNames(rowIndex), GetText(563848))), status)
                                    End If
                                Case GetText(563854)
                                    If col6 = GetText(563860) Or fieldIndex > 1 Then
                                        If fieldIndex > 1 Then
                                            Call ReportHelpers.ProcessInputText(GetText(563866), status)
                                        Else
                                            Call ReportFormatter.ShowNotice()
                                        End If
                                        Call ReportHelpers.ProcessInputText(Trim(options(18) & GetText(563872) & General.GetField(ConfigFileReader.ItemNames(rowIndex), GetText(563878))), status)
                                    End If
                                Case GetText(563884)
                                    If col7 = GetText(563890) Or fieldIndex > 1 Then
                                        If fieldIndex > 1 Then
                                            Call ReportHelpers.ProcessInputText(GetText(563896), status)
                                        Else
                                            Call ReportFormatter.ShowNotice()
                                        End If
                                        ' Column 7 has no leading text. A non-empty field gets one
                                        ' of two replacements, chosen by whether options(7) equals
                                        ' a set value, and an empty field is written as is.
                                        cellText = General.GetField(ConfigFileReader.ItemNames(rowIndex), GetText(563902))
                                        If cellText <> "" Then
                                            If options(7) = GetText(563908) Then
                                                cellText = Replace(cellText, GetText(563914), GetText(563922))
                                            Else
                                                cellText = Replace(cellText, GetText(563930), GetText(563938))
                                            End If
                                        End If
                                        Call ReportHelpers.ProcessInputText(cellText, status)
                                    End If
                                Case GetText(563946)
                                    If col8 <> GetText(563952) Or fieldIndex > 1 Then
                                        If fieldIndex > 1 Then
                                            Call ReportHelpers.ProcessInputText(GetText(563958), status)
                                        Else
                                            Call ReportFormatter.ShowNotice()
                                        End If
                                        ' Column 8 writes the item field raw, with no leading text
                                        ' and no Trim.
                                        Call ReportHelpers.ProcessInputText(General.GetField(ConfigFileReader.ItemNames(rowIndex), GetText(563964)), status)
                                    End If
                                Case GetText(563972)
                                    If col9 = GetText(563978) Or fieldIndex > 1 Then
                                        If fieldIndex > 1 Then
                                            Call ReportHelpers.ProcessInputText(GetText(563984), status)
                                        Else
                                            Call ReportFormatter.ShowNotice()
                                        End If
                                        ' Column 9's field is looked up in
                                        ' ConfigFileReader.IncludedNames. The first entry from 1
                                        ' to RetryCount whose second field equals it supplies its
                                        ' third field instead, and no match leaves the value
                                        ' unchanged.
                                        valueText = General.GetField(ConfigFileReader.ItemNames(rowIndex), GetText(563990))
                                        If ConfigFileReader.RetryCount > 0 Then
                                            For index = 1 To ConfigFileReader.RetryCount
                                                If General.GetField(ConfigFileReader.IncludedNames(index), 2) = valueText Then
                                                    valueText = General.GetField(ConfigFileReader.IncludedNames(index), 3)
                                                    Exit For
                                                End If
                                            Next index
                                        End If
                                        ' previousGroup keeps its value across rows, so a run of
                                        ' rows with the same value shows it only in the first row
                                        ' while each cell still opens. The first comparison is
                                        ' against Nothing, which VB treats as equal to an empty
                                        ' string, so an empty first value is not written.
                                        If previousGroup <> valueText Then
                                            Call ReportHelpers.ProcessInputText(valueText, status)
                                        End If
                                        previousGroup = valueText
                                    End If
                            End Select
                        Loop
                    Loop
                End If
            Next rowIndex
            ' When emptyText equals a string-table value, one more cell with a fixed text is added
            ' after the item rows.
            If emptyText = GetText(563998) Then
                Call ReportFormatter.ShowNotice()
                Call ReportHelpers.ProcessInputText(GetText(564012), status)
            End If
            ' These fixed closing lines are written after the last row whether or not any item
            ' rows were included.
            Call General.LKE(GetText(564028))
            Call General.LKE(GetText(564064))
            Call General.LKE(GetText(564100))
            ' The footer text is wrapped between two string-table texts and written only when it
            ' is non-empty, just before the final two closing lines.
            If footerText <> "" Then
                Call General.LKE(GetText(564170) & footerText & GetText(564212))
            End If
            Call General.LKE(GetText(564232))
            Call General.LKE(GetText(564266))
        End If
    End Sub

End Module
End Namespace

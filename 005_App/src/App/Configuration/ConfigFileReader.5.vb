' Reads a mode keyword from the first line of a configuration file, runs the matching loader, then
' tidies the shared report tables that the loaders fill. After loading, RunImport numbers blank
' column names, clears entries for one mode, may build a single summary text slot from seven
' stored values, and checks each extended row's code against its type. All of this state lives in
' shared StaticTables and ReportHelpers members, so the loaders must run before the later passes
' can see their data. CallStringFunction lets the type checks call a Strings function whose name
' comes from the string table at run time.
Imports Microsoft.VisualBasic.CompilerServices

Namespace App.Configuration
Partial Module ConfigFileReader

    ''' <summary>
    ''' Runs in a fixed order: read the mode line, load, number names, clear entries, build the
    ''' summary slot, then validate item codes. Each later pass works on whatever the loader, or
    ''' earlier state, left in the shared tables.
    ''' </summary>
    Public Sub RunImport()
        Dim fileNumber As Integer
        Dim textValue As String
        Dim firstLine As String
        Dim n, i As Object
        Dim D As Short
        Dim itemIndex, extraIndex As Object
        Dim itemName, itemCode, itemType As Object
        ' FreeFile supplies an unused file number, so this handle cannot clash with other files
        ' open in the program.
        fileNumber = FreeFile()
        FileOpen(fileNumber, LookupTables.StaticTables.TextValueAG, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
        Try
            ' Only the first line is read. If LineInput fails, for example on an empty file,
            ' Finally still closes the file, but the exception propagates and none of the steps
            ' below run.
            firstLine = LineInput(fileNumber)
        Finally
            FileClose(fileNumber)
        End Try
        ' Skips a prefix whose length is the trimmed length of TextValueN. For example, a
        ' 5-character prefix and a trimmed line of 12 characters leave characters 6 to 12. The
        ' prefix text itself is not checked.
        textValue = Mid(Trim(firstLine), Len(Trim(LookupTables.StaticTables.TextValueN)) + 1)
        ' The line is uppercased before the compare. If no case matches, no loader runs and the
        ' later passes still work on the tables as they already stand.
        Select Case UCase(textValue)
            Case StringTable.StringTable.GetString(2034)
                Load()
            Case StringTable.StringTable.GetString(2042)
                LoadConfigFile()
            Case StringTable.StringTable.GetString(2050)
                ImportFile()
            Case StringTable.StringTable.GetString(2060)
                ImportRecords()
            Case StringTable.StringTable.GetString(2072)
                ReadConfigFile()
            Case StringTable.StringTable.GetString(2082)
                ProcessModeSix()
            Case StringTable.StringTable.GetString(2092)
                ProcessModeSeven()
        End Select
        ' D is a running position across all groups. Names that are already set still advance it,
        ' so a generated name equals the column's overall position.
        D = 0
        If AsbestosReportTools.ReportHelpers.GroupCount > 0 Then
            For n = 1 To AsbestosReportTools.ReportHelpers.GroupCount
                If AsbestosReportTools.ReportHelpers.ColumnCounts(n) > 0 Then
                    For i = 1 To AsbestosReportTools.ReportHelpers.ColumnCounts(n)
                        D = D + 1
                        ' Example: group 1 has 3 columns and group 2 has 2. A blank second column
                        ' in group 2 becomes "5". Because D is a Short, more than 32767 columns in
                        ' total would overflow.
                        If AsbestosReportTools.ReportHelpers.Names(n, i) = "" Then
                            AsbestosReportTools.ReportHelpers.Names(n, i) = CStr(D)
                        End If
                    Next i
                End If
            Next n
        End If
        If AsbestosReportTools.ReportHelpers.GroupCount > 0 Then
            For n = 1 To AsbestosReportTools.ReportHelpers.GroupCount
                If AsbestosReportTools.ReportHelpers.ColumnCounts(n) > 0 Then
                    For i = 1 To AsbestosReportTools.ReportHelpers.ColumnCounts(n)
                        ' Clears the entry of every column whose mode equals one table string.
                        ' Name and mode are kept.
                        If AsbestosReportTools.ReportHelpers.Modes(n, i) = StringTable.StringTable.GetString(2102) Then AsbestosReportTools.ReportHelpers.Entries(n, i) = ""
                    Next i
                End If
            Next n
        End If
        ' Runs only when no summary slot exists yet, so a slot filled by a loader is never
        ' overwritten. It builds one only if at least one of the seven values is non-blank.
        If LookupTables.StaticTables.ShortSlotAL = 0 Then
            If Trim(LookupTables.StaticTables.TextValueIO) <> "" Or Trim(LookupTables.StaticTables.TextValueII) <> "" Or Trim(LookupTables.StaticTables.ObjectSlotDE) <> "" Or Trim(LookupTables.StaticTables.TextValueIS) <> "" Or Trim(LookupTables.StaticTables.TextValueIT) <> "" Or Trim(LookupTables.StaticTables.TextValueIR) <> "" Or Trim(LookupTables.StaticTables.TextValueIP) <> "" Then
                LookupTables.StaticTables.ShortSlotAL = 1
                ' ReDim without Preserve drops any earlier contents and makes indices 0 to 1. Only
                ' index 1 is filled, so index 0 stays Nothing.
                ReDim LookupTables.StaticTables.TextSlotsDW(LookupTables.StaticTables.ShortSlotAL)
                LookupTables.StaticTables.TextSlotsDW(LookupTables.StaticTables.ShortSlotAL) = StringTable.StringTable.GetString(2108)
                LookupTables.StaticTables.TextSlotsDW(LookupTables.StaticTables.ShortSlotAL) = LookupTables.StaticTables.TextSlotsDW(LookupTables.StaticTables.ShortSlotAL) & Trim(LookupTables.StaticTables.TextValueIO) & StringTable.StringTable.GetString(2118)
                LookupTables.StaticTables.TextSlotsDW(LookupTables.StaticTables.ShortSlotAL) = LookupTables.StaticTables.TextSlotsDW(LookupTables.StaticTables.ShortSlotAL) & Trim(LookupTables.StaticTables.TextValueII) & StringTable.StringTable.GetString(2124)
                LookupTables.StaticTables.TextSlotsDW(LookupTables.StaticTables.ShortSlotAL) = LookupTables.StaticTables.TextSlotsDW(LookupTables.StaticTables.ShortSlotAL) & Trim(LookupTables.StaticTables.ObjectSlotDE) & StringTable.StringTable.GetString(2130)
                LookupTables.StaticTables.TextSlotsDW(LookupTables.StaticTables.ShortSlotAL) = LookupTables.StaticTables.TextSlotsDW(LookupTables.StaticTables.ShortSlotAL) & Trim(LookupTables.StaticTables.TextValueIS) & StringTable.StringTable.GetString(2136)
                LookupTables.StaticTables.TextSlotsDW(LookupTables.StaticTables.ShortSlotAL) = LookupTables.StaticTables.TextSlotsDW(LookupTables.StaticTables.ShortSlotAL) & Trim(LookupTables.StaticTables.TextValueIT) & StringTable.StringTable.GetString(2142)
                LookupTables.StaticTables.TextSlotsDW(LookupTables.StaticTables.ShortSlotAL) = LookupTables.StaticTables.TextSlotsDW(LookupTables.StaticTables.ShortSlotAL) & Trim(LookupTables.StaticTables.TextValueIR) & StringTable.StringTable.GetString(2148)
                ' This value has one table substring replaced by another before it is appended.
                ' The other values are only trimmed.
                LookupTables.StaticTables.TextSlotsDW(LookupTables.StaticTables.ShortSlotAL) = LookupTables.StaticTables.TextSlotsDW(LookupTables.StaticTables.ShortSlotAL) & Replace(Trim(LookupTables.StaticTables.TextValueIP), StringTable.StringTable.GetString(2154), StringTable.StringTable.GetString(2162)) & StringTable.StringTable.GetString(2170)
                ' TextValueIT is appended a second time here, with a different table string
                ' following it.
                LookupTables.StaticTables.TextSlotsDW(LookupTables.StaticTables.ShortSlotAL) = LookupTables.StaticTables.TextSlotsDW(LookupTables.StaticTables.ShortSlotAL) & Trim(LookupTables.StaticTables.TextValueIT) & StringTable.StringTable.GetString(2176)
                LookupTables.StaticTables.TextSlotsDW(LookupTables.StaticTables.ShortSlotAL) = LookupTables.StaticTables.TextSlotsDW(LookupTables.StaticTables.ShortSlotAL) & StringTable.StringTable.GetString(2182)
            End If
        End If
        ' Validates each of the ShortSlotAP extended rows. A row's code may be replaced by a
        ' type-specific default.
        For itemIndex = 1 To LookupTables.StaticTables.ShortSlotAP
            itemName = LookupTables.StaticTables.ExtendedRowsA(itemIndex).ItemName
            itemCode = LookupTables.StaticTables.ExtendedRowsA(itemIndex).ItemCode
            itemType = ""
            If LookupTables.StaticTables.ShortSlotC > 0 Then
                For extraIndex = 1 To LookupTables.StaticTables.ShortSlotC
                    ' Field 4 of each StringSlotB record is compared, lowercased, with the
                    ' transformed item name. The first matching record supplies the type from
                    ' field 3, and the loop stops there.
                    textValue = ZalroRel.General.GetField(LookupTables.StaticTables.StringSlotB(extraIndex), 4)
                    ' itemName is a local copy passed ByRef, so any write-back from
                    ' CallStringFunction changes only the local and never the stored row.
                    If LCase(textValue) = CallStringFunction(StringTable.StringTable.GetString(2190), itemName) Then
                        itemType = ZalroRel.General.GetField(LookupTables.StaticTables.StringSlotB(extraIndex), 3)
                        Exit For
                    End If
                Next extraIndex
            End If
            ' Rows whose name matches no record keep an empty type and are left unchanged.
            If itemType <> "" Then
                If itemType = StringTable.StringTable.GetString(2204) Then
                    ' In each type branch the code is kept if any one of three function-based
                    ' tests passes. Only when all of them fail is the code replaced by that type's
                    ' default.
                    If Not (CallStringFunction(StringTable.StringTable.GetString(2210), itemCode) = StringTable.StringTable.GetString(2224) Or
                            CallStringFunction(StringTable.StringTable.GetString(2246), itemCode) = StringTable.StringTable.GetString(2260) Or
                            CallStringFunction(StringTable.StringTable.GetString(2296), itemCode) = StringTable.StringTable.GetString(2310)) Then
                        LookupTables.StaticTables.ExtendedRowsA(itemIndex).ItemCode = StringTable.StringTable.GetString(2316)
                    End If
                ElseIf itemType = StringTable.StringTable.GetString(2338) Then
                    If Not (CallStringFunction(StringTable.StringTable.GetString(2344), itemCode) = StringTable.StringTable.GetString(2358) Or
                            CallStringFunction(StringTable.StringTable.GetString(2372), itemCode) = StringTable.StringTable.GetString(2386) Or
                            CallStringFunction(StringTable.StringTable.GetString(2414), itemCode) = StringTable.StringTable.GetString(2428)) Then
                        LookupTables.StaticTables.ExtendedRowsA(itemIndex).ItemCode = StringTable.StringTable.GetString(2434)
                    End If
                ElseIf itemType = StringTable.StringTable.GetString(2448) Then
                    If Not (CallStringFunction(StringTable.StringTable.GetString(2454), itemCode) = StringTable.StringTable.GetString(2468) Or
                            CallStringFunction(StringTable.StringTable.GetString(2482), itemCode) = StringTable.StringTable.GetString(2496) Or
                            CallStringFunction(StringTable.StringTable.GetString(2524), itemCode) = StringTable.StringTable.GetString(2538)) Then
                        LookupTables.StaticTables.ExtendedRowsA(itemIndex).ItemCode = StringTable.StringTable.GetString(2544)
                    End If
                ElseIf itemType = StringTable.StringTable.GetString(2558) Then
                    If Not (CallStringFunction(StringTable.StringTable.GetString(2564), itemCode) = StringTable.StringTable.GetString(2578) Or
                            CallStringFunction(StringTable.StringTable.GetString(2590), itemCode) = StringTable.StringTable.GetString(2604) Or
                            CallStringFunction(StringTable.StringTable.GetString(2630), itemCode) = StringTable.StringTable.GetString(2644)) Then
                        LookupTables.StaticTables.ExtendedRowsA(itemIndex).ItemCode = StringTable.StringTable.GetString(2650)
                    End If
                ElseIf itemType = StringTable.StringTable.GetString(2662) Then
                    If Not (CallStringFunction(StringTable.StringTable.GetString(2668), itemCode) = StringTable.StringTable.GetString(2682) Or
                            CallStringFunction(StringTable.StringTable.GetString(2700), itemCode) = StringTable.StringTable.GetString(2714) Or
                            CallStringFunction(StringTable.StringTable.GetString(2746), itemCode) = StringTable.StringTable.GetString(2760)) Then
                        LookupTables.StaticTables.ExtendedRowsA(itemIndex).ItemCode = StringTable.StringTable.GetString(2766)
                    End If
                ElseIf itemType = StringTable.StringTable.GetString(2784) Then
                    ' This last type has a fourth test, which accepts a code when the function
                    ' result is empty.
                    If Not (CallStringFunction(StringTable.StringTable.GetString(2790), itemCode) = StringTable.StringTable.GetString(2804) Or
                            CallStringFunction(StringTable.StringTable.GetString(2820), itemCode) = StringTable.StringTable.GetString(2834) Or
                            CallStringFunction(StringTable.StringTable.GetString(2864), itemCode) = StringTable.StringTable.GetString(2878) Or
                            CallStringFunction(StringTable.StringTable.GetString(2884), itemCode) = "") Then
                        LookupTables.StaticTables.ExtendedRowsA(itemIndex).ItemCode = StringTable.StringTable.GetString(2898)
                    End If
                End If
            End If
        Next itemIndex
    End Sub

    ''' <summary>
    ''' Calls the Shared member of Microsoft.VisualBasic.Strings whose name is functionName, passing
    ''' value as its single argument, and returns that member's result as Object.
    ''' </summary>
    Private Function CallStringFunction(ByVal functionName As String, ByRef value As Object) As Object
        Dim arguments As Object() = New Object() {value}
        ' Marking the argument as copy-back lets a ByRef parameter in the called member hand a
        ' changed value back through the arguments array.
        Dim copyBack As Boolean() = New Boolean() {True}
        CallStringFunction = NewLateBinding.LateGet(Nothing, GetType(Strings), functionName, arguments, Nothing, Nothing, copyBack)
        ' LateGet reports in copyBack(0) whether the argument should be written back. Only then is
        ' the caller's variable updated.
        If copyBack(0) Then value = arguments(0)
    End Function

End Module
End Namespace

' Builds de-duplicated lists of values from the profile and extended rows in
' LookupTables.StaticTables, turns the list chosen by a mode string into one result string, and
' picks decimal and group marker strings by checking how the current culture formats a number.
' Every delimiter, mode name and marker comes from StringTable.StringTable.GetString, so the
' behaviour depends on those table entries. BuildCommandLine reads the shared row counts and row
' arrays and passes some lists to BuildListOutput before a final separator rewrite. The public
' module fields are not read or written by either method.
Namespace App.Configuration
Partial Module ConfigFileReader
    Public PrimaryPath As String
    Public SecondaryPath As String
    ''' <summary>
    ''' Separator is filled from the string table when the module initializes, so its value follows
    ''' that table entry rather than a literal.
    ''' </summary>
    Public Separator As String = StringTable.StringTable.GetString(0)
    Public CurrentIndex As Integer = -1
    Public HasChanged As Boolean = False
    Public ItemCount As Integer = 0
    Public Depth As Integer = 0
    Public LineCount As Integer
    Public ItemNames() As String
    Public DefaultFolder As String
    Public FieldCount As Integer
    Public ExcludedNames() As String
    Public RetryCount As Integer
    Public IncludedNames() As String
    Public Prefix As String
    Public Suffix As String
    Public Header As String
    Public GeneralFunctions As RALVORIA.General.RALVORIA_General_Functions
    Public Footer As String
    Public OutputFolder As String
    Public InputFolder As String
    Public TemplateName As String
    Public ErrorMessage As String
    Public DefaultExtension As String
    Public LastValue As String
    Public Version As Integer
    Public SourceLines() As String
    Private Lines() As String

    ''' <summary>
    ''' result is cleared first and stays empty when ShortSlotAO is zero or the selected list has no
    ''' entries. flag is never read or written, and listState goes to BuildListOutput without being
    ''' assigned, so it holds the Short default of zero.
    ''' </summary>
    Public Sub BuildCommandLine(ByRef result As String,
                                ByRef mode As String,
                                ByRef flag As Boolean)
        Dim listState As Short
        Dim valueA As String = ""
        Dim listA, valueB, listB, valueD, listD, valueE, listE As String
        Dim i As Integer
        Dim valueC, listC, outputList, trimmedList As String
        Dim valueExt As String = ""
        valueB = ""
        listA = StringTable.StringTable.GetString(6)
        Dim listExt As String = StringTable.StringTable.GetString(12)
        valueC = ""
        listC = StringTable.StringTable.GetString(18)
        listB = StringTable.StringTable.GetString(24)
        result = ""
        outputList = ""
        valueD = ""
        listD = StringTable.StringTable.GetString(30)
        valueE = ""
        listE = StringTable.StringTable.GetString(36)
        Dim foundPos, lastPos As Short

        ' Nothing is built when the profile row count is zero. Rows are read from 1 through the
        ' count, so index 0 of ProfileRowsA is never used.
        If LookupTables.StaticTables.ShortSlotAO <> 0 Then
            For i = 1 To LookupTables.StaticTables.ShortSlotAO
                valueA = LookupTables.StaticTables.ProfileRowsA(i).ColumnA
                ' Blank and whitespace-only values are skipped. For the other values, the first
                ' casing seen is the one kept in the list.
                If Trim(valueA) <> "" Then
                    ' Duplicate test: the lowercased list is searched for the lowercased value
                    ' wrapped in two table strings, so the match ignores case. The value, followed
                    ' by a trailing table string, is appended only when that wrapped form is not
                    ' found. Columns B to E below use the same pattern, each with its own list.
                    If InStr(LCase(listA), StringTable.StringTable.GetString(42) & LCase(valueA) & StringTable.StringTable.GetString(48)) = 0 Then listA = listA & valueA & StringTable.StringTable.GetString(54)
                End If
                valueB = LookupTables.StaticTables.ProfileRowsA(i).ColumnB
                If Trim(valueB) <> "" Then
                    If InStr(LCase(listB), StringTable.StringTable.GetString(60) & LCase(valueB) & StringTable.StringTable.GetString(66)) = 0 Then listB = listB & valueB & StringTable.StringTable.GetString(72)
                End If
                valueC = LookupTables.StaticTables.ProfileRowsA(i).ColumnC
                If Trim(valueC) <> "" Then
                    If InStr(LCase(listC), StringTable.StringTable.GetString(78) & LCase(valueC) & StringTable.StringTable.GetString(84)) = 0 Then listC = listC & valueC & StringTable.StringTable.GetString(90)
                End If
                valueD = LookupTables.StaticTables.ProfileRowsA(i).ColumnD
                If Trim(valueD) <> "" Then
                    If InStr(LCase(listD), StringTable.StringTable.GetString(96) & LCase(valueD) & StringTable.StringTable.GetString(102)) = 0 Then listD = listD & valueD & StringTable.StringTable.GetString(108)
                End If
                valueE = LookupTables.StaticTables.ProfileRowsA(i).ColumnE
                If Trim(valueE) <> "" Then
                    If InStr(LCase(listE), StringTable.StringTable.GetString(114) & LCase(valueE) & StringTable.StringTable.GetString(120)) = 0 Then listE = listE & valueE & StringTable.StringTable.GetString(126)
                End If
            Next

            ' The extended rows feed only listExt, and they are scanned only inside the
            ' ShortSlotAO check, so a zero profile count also skips them.
            If LookupTables.StaticTables.ShortSlotAP > 0 Then
                For i = 1 To LookupTables.StaticTables.ShortSlotAP
                    valueExt = LookupTables.StaticTables.ExtendedRowsA(i).Column
                    If Trim(valueExt) <> "" Then
                        If InStr(LCase(listExt), StringTable.StringTable.GetString(132) & LCase(valueExt) & StringTable.StringTable.GetString(138)) = 0 Then listExt = listExt & valueExt & StringTable.StringTable.GetString(144)
                    End If
                Next
            End If

            ' Each mode test stands on its own. For the first four modes, the chosen list ends up
            ' in outputList for the final block, either through BuildListOutput or by direct
            ' assignment.
            If mode = StringTable.StringTable.GetString(150) Then
                If listA <> "" Then
                    ' Mid from position 2 and Left of length minus one drop one character from
                    ' each end, so a 7-character list keeps its middle 5 characters. A table
                    ' string is then replaced throughout.
                    listA = Mid(listA, 2)
                    listA = Left(listA, Len(listA) - 1)
                    listA = Replace(listA, StringTable.StringTable.GetString(170), StringTable.StringTable.GetString(176))
                    BuildListOutput(listA, outputList, listState)
                End If
            End If
            If mode = StringTable.StringTable.GetString(184) Then
                If listExt <> "" Then
                    listExt = Mid(listExt, 2)
                    listExt = Left(listExt, Len(listExt) - 1)
                    listExt = Replace(listExt, StringTable.StringTable.GetString(208), StringTable.StringTable.GetString(214))
                    BuildListOutput(listExt, outputList, listState)
                End If
            End If
            If mode = StringTable.StringTable.GetString(222) Then
                If listC <> "" Then
                    listC = Mid(listC, 2)
                    listC = Left(listC, Len(listC) - 1)
                    listC = Replace(listC, StringTable.StringTable.GetString(240), StringTable.StringTable.GetString(246))
                    outputList = listC
                End If
            End If
            If mode = StringTable.StringTable.GetString(254) Then
                If listB <> "" Then
                    listB = Mid(listB, 2)
                    listB = Left(listB, Len(listB) - 1)
                    listB = Replace(listB, StringTable.StringTable.GetString(280), StringTable.StringTable.GetString(286))
                    outputList = listB
                End If
            End If
            ' The last two modes write result directly and exit, so they skip the final block.
            ' InStrRev finds the last occurrence of a table string in the untrimmed text, and the
            ' single character at that position in the trimmed text is replaced by another table
            ' string.
            If mode = StringTable.StringTable.GetString(294) Then
                If listD <> "" Then
                    listD = Mid(listD, 2)
                    listD = Left(listD, Len(listD) - 1)
                    result = listD
                    lastPos = CShort(InStrRev(result, StringTable.StringTable.GetString(326)))
                    If lastPos > 0 Then
                        result = Left(Trim(result), lastPos - 1) & StringTable.StringTable.GetString(332) & Mid(Trim(result), lastPos + 1)
                    Else
                        result = Trim(result)
                    End If
                    result = Replace(result, StringTable.StringTable.GetString(344), StringTable.StringTable.GetString(350))
                    Exit Sub
                End If
            End If
            If mode = StringTable.StringTable.GetString(358) Then
                If listE <> "" Then
                    listE = Mid(listE, 2)
                    listE = Left(listE, Len(listE) - 1)
                    result = listE
                    lastPos = CShort(InStrRev(result, StringTable.StringTable.GetString(418)))
                    If lastPos > 0 Then
                        result = Left(Trim(result), lastPos - 1) & StringTable.StringTable.GetString(424) & Mid(Trim(result), lastPos + 1)
                    Else
                        result = Trim(result)
                    End If
                    result = Replace(result, StringTable.StringTable.GetString(436), StringTable.StringTable.GetString(442))
                    Exit Sub
                End If
            End If

            ' Final step: each search starts two characters after the previous hit. lastPos starts
            ' at -1, so the first search begins at position 1, and the loop leaves lastPos at the
            ' last match. That match and the character after it are replaced by a table string.
            ' For example, a hit at 10 keeps characters 1 to 9, inserts the replacement, and
            ' resumes at character 12.
            If Trim(outputList) <> "" Then
                trimmedList = Trim(outputList)
                lastPos = -1
                Do
                    foundPos = CShort(InStr(lastPos + 2, trimmedList, StringTable.StringTable.GetString(450)))
                    If foundPos = 0 Then
                        Exit Do
                    End If
                    lastPos = foundPos
                Loop
                If lastPos > 0 Then
                    result = Left(Trim(outputList), lastPos - 1) & StringTable.StringTable.GetString(458) & Mid(Trim(outputList), lastPos + 2)
                Else
                    result = Trim(outputList)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Converts a fixed table string with CDbl and back with CStr, and both follow the current
    ''' culture. It then checks whether another table string appears in the formatted text, and the
    ''' outcome picks one of two fixed pairs for decimalMarker and groupMarker. Both outputs are
    ''' assigned on every path. If the current culture cannot parse the table string, CDbl throws
    ''' InvalidCastException.
    ''' </summary>
    Public Sub ResolveDecimalMarker(ByRef decimalMarker As String,
                                    ByRef groupMarker As String)
        Dim formatted As String = CStr(CDbl(StringTable.StringTable.GetString(470)))
        Dim position As Integer = InStr(formatted, StringTable.StringTable.GetString(480))
        If position > 0 Then
            decimalMarker = StringTable.StringTable.GetString(486)
            groupMarker = StringTable.StringTable.GetString(492)
        Else
            decimalMarker = StringTable.StringTable.GetString(498)
            groupMarker = StringTable.StringTable.GetString(504)
        End If
    End Sub

End Module
End Namespace

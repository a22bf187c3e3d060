' Expands and filters delimited field lists for report text, and looks up items and photo numbers
' in the shared ReportHelpers tables. ExpandFieldExpression walks a delimited list and resolves
' each name through StaticTables.ExtendedRowsA linked to StaticTables.ProfileRowsA, writing each
' result back into the list in place; another mode keeps only the fields the options mark.
' FindFieldEntry and FindMatchingCode search the same group and column tables in the same order,
' keyed on field 2 of an ItemsCopy entry. The photo joins number matching items through
' GetOrAssignPhotoNumber, whose shared counter STARTRAP.giTellerFotoNummer and write-back into
' field 8 keep each number stable across calls.
Imports ZalroRel
Imports AsbestosReportTools
Imports LookupTables
Imports App.ReportFiles
Imports App.Dialogs

Namespace ReportGeneration
Partial Module ReportBuilder


    ''' <summary>
    ''' Two mode values resolve field names, a third filters fields by options, and any other mode
    ''' goes straight to the final marker substitution. options is ByRef, so the caller's variable
    ''' comes back with the leading character added.
    ''' </summary>
    Public Function ExpandFieldExpression(ByVal text As String, Optional ByRef mode As String = "", Optional ByRef options As String = "") As String
        Dim fieldValue As String
        Dim position As Short
        Dim index As Short
        Dim definitionIndex As Short
        Dim linkIndex As Short
        Dim definitionLink As Integer
        Dim linkNumber As Integer
        Dim work As String
        Dim fieldName As String
        Dim fieldOption As String
        Dim part As String
        Dim result As String
        Dim action As String
        text = Trim(text)
        If ((mode = StringTable.StringTable.GetString(416108) Or mode = StringTable.StringTable.GetString(416114)) And text <> "") Then
            ' The leading character is added only when missing, so the first real entry sits at
            ' field 2, where the loop starts.
            work = Replace(text, StringTable.StringTable.GetString(416120), StringTable.StringTable.GetString(416126)) + StringTable.StringTable.GetString(416132)
            If Left(work, 1) <> StringTable.StringTable.GetString(416138) Then work = StringTable.StringTable.GetString(416144) + work
            If options <> "" Then
                ' options gets the same leading character so that field n of options lines up with
                ' field n of work.
                If Left(options, 1) <> StringTable.StringTable.GetString(416150) Then options = StringTable.StringTable.GetString(416156) + options
            End If
            ' index is incremented before use, so the first field read is 2.
            index = 1
            Do
                index = index + 1
                fieldName = General.GetField(work, index)
                fieldOption = ""
                If options <> "" Then fieldOption = General.GetField(options, index)
                ' The loop ends at the first empty field name, so every field after an empty entry
                ' passes through unresolved.
                If fieldName = "" Then Exit Do
                If fieldOption <> "" Then
                    If fieldOption = StringTable.StringTable.GetString(416162) Then
                        fieldOption = StringTable.StringTable.GetString(416168)
                    ElseIf fieldOption = StringTable.StringTable.GetString(416178) Then
                        fieldOption = StringTable.StringTable.GetString(416184)
                    ElseIf fieldOption = StringTable.StringTable.GetString(416194) Then
                        fieldOption = StringTable.StringTable.GetString(416200)
                    ElseIf fieldOption = StringTable.StringTable.GetString(416210) Then
                        fieldOption = StringTable.StringTable.GetString(416216)
                    ElseIf fieldOption = StringTable.StringTable.GetString(416226) Or Left(fieldOption, 2) = StringTable.StringTable.GetString(416232) Then
                        If Left(fieldOption, 2) = StringTable.StringTable.GetString(416240) Then fieldOption = StringTable.StringTable.GetString(416248) + Mid(fieldOption, 3) + StringTable.StringTable.GetString(416262) Else fieldOption = StringTable.StringTable.GetString(416268)
                    ElseIf fieldOption = StringTable.StringTable.GetString(416280) Then
                        fieldOption = StringTable.StringTable.GetString(416286)
                    End If
                End If
                fieldValue = ""
                If StaticTables.ShortSlotAP > 0 Then
                    ' Names match Veldnummer case-insensitively. A definition counts only if some
                    ' ProfileRowsA row shares its Veldwaardekoppelingnummer; otherwise the scan
                    ' moves to the next definition.
                    For definitionIndex = 1 To StaticTables.ShortSlotAP
                        If LCase(StaticTables.ExtendedRowsA(definitionIndex).Veldnummer) = LCase(fieldName) Then
                            definitionLink = StaticTables.ExtendedRowsA(definitionIndex).Veldwaardekoppelingnummer
                            For linkIndex = 1 To StaticTables.ShortSlotAO
                                linkNumber = StaticTables.ProfileRowsA(linkIndex).Veldwaardekoppelingnummer
                                If definitionLink = linkNumber Then
                                    ' Precedence is Macro, then Veldwaarde, then the profile Link
                                    ' joined to Veldnummer, then Veldnummer. Since Veldnummer
                                    ' equals the non-empty field name, a linked match always
                                    ' yields a non-empty value.
                                    If StaticTables.ExtendedRowsA(definitionIndex).Macro <> "" Then
                                        fieldValue = StaticTables.ExtendedRowsA(definitionIndex).Macro
                                    ElseIf StaticTables.ExtendedRowsA(definitionIndex).Veldwaarde <> "" Then
                                        fieldValue = StaticTables.ExtendedRowsA(definitionIndex).Veldwaarde
                                    ElseIf StaticTables.ProfileRowsA(linkIndex).Link <> "" Then
                                        fieldValue = StaticTables.ProfileRowsA(linkIndex).Link & StringTable.StringTable.GetString(416296) & StaticTables.ExtendedRowsA(definitionIndex).Veldnummer
                                    Else
                                        fieldValue = StaticTables.ExtendedRowsA(definitionIndex).Veldnummer
                                    End If
                                    ' In all but one mode, the translated option is appended after
                                    ' a separator, only when both options and this field's option
                                    ' are non-empty.
                                    If mode <> StringTable.StringTable.GetString(416302) Then
                                        If options <> "" And fieldOption <> "" Then fieldValue = fieldValue + StringTable.StringTable.GetString(416308) + fieldOption
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                        ' The first linked definition wins, and later definitions with the same
                        ' name are ignored.
                        If fieldValue <> "" Then Exit For
                    Next
                End If
                If fieldValue <> "" Then
                    ' One mode keeps the original name visible by writing name, separator, value
                    ' and a closing string. The other replaces the field with the value alone.
                    If mode = StringTable.StringTable.GetString(416314) Then
                        ReportFormatter.SetDelimitedField(work, index, fieldName + StringTable.StringTable.GetString(416320) + fieldValue + StringTable.StringTable.GetString(416328))
                    Else
                        ReportFormatter.SetDelimitedField(work, index, fieldValue)
                    End If
                End If
            Loop
            ' Drops the leading and trailing characters added when work was built.
            work = Mid(work, 2)
            work = Left(work, Len(work) - 1)
            text = Replace(work, StringTable.StringTable.GetString(416334), StringTable.StringTable.GetString(416340), , , CompareMethod.Binary)
        ElseIf mode = StringTable.StringTable.GetString(416346) Then
            action = ""
            part = ""
            result = ""
            work = Replace(text, StringTable.StringTable.GetString(416352), StringTable.StringTable.GetString(416358), , , CompareMethod.Binary) + StringTable.StringTable.GetString(416364)
            If Left(work, 1) <> StringTable.StringTable.GetString(416370) Then work = StringTable.StringTable.GetString(416376) + work
            ' Here options is prefixed even when empty. Empty options then yields an empty first
            ' action, so the result is an empty string.
            If Left(options, 1) <> StringTable.StringTable.GetString(416382) Then options = StringTable.StringTable.GetString(416388) + options
            index = 1
            Do
                index = index + 1
                part = General.GetField(work, index)
                action = General.GetField(options, index)
                ' The options list sets how many fields are visited, so text fields past the last
                ' action are dropped.
                If action = "" Then Exit Do
                ' Only fields whose action equals the keep code are collected. For example, if
                ' actions 2 and 4 match, the result is part 2, separator, part 4.
                If action = StringTable.StringTable.GetString(416394) Then
                    If result = "" Then
                        result = part
                    Else
                        result = result & StringTable.StringTable.GetString(416400) & part
                    End If
                End If
            Loop
            text = result
            text = Replace(text, StringTable.StringTable.GetString(416406), StringTable.StringTable.GetString(416412), , , CompareMethod.Binary)
        End If
        ' For every mode but one, the last occurrence of a marker gets GetDisplayName(5), wrapped
        ' in two table strings. Mid(text, position + 1) drops exactly the one character at that
        ' position.
        If mode <> StringTable.StringTable.GetString(416420) Then
            If InStr(text, StringTable.StringTable.GetString(416426), CompareMethod.Binary) > 0 Then
                position = InStrRev(text, StringTable.StringTable.GetString(416432), -1, CompareMethod.Binary)
                text = Left(text, position - 1) & StringTable.StringTable.GetString(416438) & MessageBuilder.GetDisplayName(5) & StringTable.StringTable.GetString(416444) & Mid(text, position + 1)
                text = Replace(text, StringTable.StringTable.GetString(416450), StringTable.StringTable.GetString(416456), , , CompareMethod.Binary)
            End If
        End If
        ExpandFieldExpression = Trim(text)
    End Function

    ''' <summary>
    ''' Field 2 of ItemsCopy(itemIndex) is tried as a group key, then against that group's column
    ''' codes, before moving on, so a column in group 1 beats a key in group 2. A group match
    ''' returns the label and leaves itemName unchanged. A column match returns Suffix and Name
    ''' trimmed, with controlType set by the column's Modes. No match returns "" with the outputs
    ''' untouched.
    ''' </summary>
    Public Function FindFieldEntry(ByRef itemIndex As Short, ByRef controlType As String, ByRef itemName As String, ByRef caption As String) As String
        Dim groupIndex As Short
        Dim columnIndex As Short
        Dim key As String
        FindFieldEntry = ""
        key = General.GetField(ReportHelpers.ItemsCopy(itemIndex), 2)
        For groupIndex = 1 To ReportHelpers.GroupCount
            If ReportHelpers.Keys(groupIndex) = key Then
                FindFieldEntry = ReportHelpers.Labels(groupIndex)
                controlType = StringTable.StringTable.GetString(438278)
                caption = ReportHelpers.Labels(groupIndex)
                Exit For
            Else
                For columnIndex = 1 To ReportHelpers.ColumnCounts(groupIndex)
                    If ReportHelpers.Codes(groupIndex, columnIndex) = key Then
                        FindFieldEntry = Trim(ReportHelpers.Suffixes(groupIndex, columnIndex) & StringTable.StringTable.GetString(438288) & ReportHelpers.Names(groupIndex, columnIndex))
                        If ReportHelpers.Modes(groupIndex, columnIndex) = StringTable.StringTable.GetString(438294) Then
                            controlType = StringTable.StringTable.GetString(438300)
                        Else
                            controlType = StringTable.StringTable.GetString(438310)
                        End If
                        itemName = ReportHelpers.Names(groupIndex, columnIndex)
                        caption = ReportHelpers.Suffixes(groupIndex, columnIndex)
                        Exit Function
                    End If
                Next
            End If
        Next
    End Function

    ''' <summary>
    ''' Uses the same search order as FindFieldEntry and returns a different fixed string for a
    ''' group match than for a column match. foundGroup and foundColumn stay -1 when nothing
    ''' matches, and foundColumn stays -1 on a group match.
    ''' </summary>
    Public Function FindMatchingCode(ByRef itemIndex As Short, ByRef foundGroup As Short, ByRef foundColumn As Short) As String
        Dim groupIndex As Short
        Dim columnIndex As Short
        Dim key As String
        FindMatchingCode = ""
        foundGroup = -1
        foundColumn = -1
        key = General.GetField(ReportHelpers.ItemsCopy(itemIndex), 2)
        For groupIndex = 1 To ReportHelpers.GroupCount
            If ReportHelpers.Keys(groupIndex) = key Then
                FindMatchingCode = StringTable.StringTable.GetString(438318)
                foundGroup = groupIndex
                Exit For
            Else
                For columnIndex = 1 To ReportHelpers.ColumnCounts(groupIndex)
                    If ReportHelpers.Codes(groupIndex, columnIndex) = key Then
                        FindMatchingCode = StringTable.StringTable.GetString(438334)
                        foundGroup = groupIndex
                        foundColumn = columnIndex
                        Exit Function
                    End If
                Next
            End If
        Next
    End Function

    ''' <summary>
    ''' Collects photo numbers in ItemsCopy order from items whose trimmed text starts with photoKey
    ''' framed by two table strings and whose field 6 is empty or one fixed value. Unnumbered
    ''' matches get numbered here, so the order of these calls decides the numbering.
    ''' </summary>
    Public Function JoinPhotoIds(ByRef photoKey As String) As String
        Dim index As Short
        Dim prefix As String
        JoinPhotoIds = ""
        If ReportHelpers.ItemCount > 0 Then
            For index = 1 To ReportHelpers.ItemCount
                prefix = StringTable.StringTable.GetString(438350) & photoKey & StringTable.StringTable.GetString(438360)
                If Left(Trim(ReportHelpers.ItemsCopy(index)), Len(prefix)) = prefix Then
                    If General.GetField(ReportHelpers.ItemsCopy(index), 6) = StringTable.StringTable.GetString(438366) Or General.GetField(ReportHelpers.ItemsCopy(index), 6) = "" Then
                        ' The separator goes in only once something has been collected, so none
                        ' leads the result.
                        If Trim(JoinPhotoIds) <> "" Then JoinPhotoIds = JoinPhotoIds & StringTable.StringTable.GetString(438372)
                        JoinPhotoIds = JoinPhotoIds & GetOrAssignPhotoNumber(index)
                    End If
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Repeats the JoinPhotoIds scan with its own prefix, field-6 filter and separator strings. It
    ''' shares the same numbering, so an item keeps one number in both joins.
    ''' </summary>
    Public Function JoinPhotoIdsAlt(ByRef photoKey As String) As String
        Dim index As Short
        Dim prefix As String
        JoinPhotoIdsAlt = ""
        If ReportHelpers.ItemCount > 0 Then
            For index = 1 To ReportHelpers.ItemCount
                prefix = StringTable.StringTable.GetString(438380) & photoKey & StringTable.StringTable.GetString(438390)
                If Left(Trim(ReportHelpers.ItemsCopy(index)), Len(prefix)) = prefix Then
                    If General.GetField(ReportHelpers.ItemsCopy(index), 6) = StringTable.StringTable.GetString(438396) Or General.GetField(ReportHelpers.ItemsCopy(index), 6) = "" Then
                        If Trim(JoinPhotoIdsAlt) <> "" Then JoinPhotoIdsAlt = JoinPhotoIdsAlt & StringTable.StringTable.GetString(438402)
                        JoinPhotoIdsAlt = JoinPhotoIdsAlt & GetOrAssignPhotoNumber(index)
                    End If
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Returns field 8 of the item, assigning the next counter value when it is empty. For example,
    ''' with STARTRAP.giTellerFotoNummer at 3, an unnumbered item gets "4" and the next one gets
    ''' "5".
    ''' </summary>
    Public Function GetOrAssignPhotoNumber(ByVal itemIndex As Short) As String
        Dim number As String
        number = General.GetField(ReportHelpers.ItemsCopy(itemIndex), 8)
        If number = "" Then
            STARTRAP.giTellerFotoNummer = STARTRAP.giTellerFotoNummer + 1
            number = STARTRAP.giTellerFotoNummer
            ' Writing the number back into ItemsCopy keeps it stable. Without this, each call
            ' would consume a new number.
            ReportFormatter.SetDelimitedField(ReportHelpers.ItemsCopy(itemIndex), 8, number)
        End If
        GetOrAssignPhotoNumber = number
    End Function

End Module
End Namespace

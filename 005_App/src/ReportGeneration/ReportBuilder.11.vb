' Writes the items of one of three stored lists into the report, and strips marked sections out of
' a piece of text. WriteItemList picks a list by listType, copies its entries from StaticTables
' into a local array, and sends text through ReportHelpers.ProcessInputText with
' StaticTables.SendWaitFlag on every write. It can join the items into one sentence or write them
' one entry at a time, with or without extra per-item calls to ZalroRel.General.LKE.
' RemoveMarkedSections is independent: it rewrites its argument in three passes and returns it
' trimmed.
Imports LookupTables
Imports AsbestosReportTools

Namespace ReportGeneration
Partial Module ReportBuilder
    ''' <summary>
    ''' Writes the items of the chosen list into the report, as a sentence or as a list
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub WriteItemList(ByRef prefix As String, ByRef listStyle As String, ByRef listType As String, ByRef ending As String, ByRef emptyText As String, ByRef formatArg1 As String, ByRef formatArg2 As String, ByRef styleArg As String)
        ' Item count for the chosen list. It stays 0 when listType matches no case, so the method
        ' then writes nothing at all, not even emptyText.
        Dim count As Short
        Dim joined As String
        ' Items are stored 1-based, and index 0 is never filled. ReDim below drops this
        ' one-element placeholder.
        Dim items(0) As String
        Dim index As Short

        Select Case listType
            Case StringTable.StringTable.GetResourceText(399212)
                ' Each case follows the same pattern with its own count slot and text array. An
                ' empty list writes emptyText only if it is not blank. The closing text is then
                ' added unless ending equals the case's resource text, and the method leaves
                ' before any list style is applied.
                count = StaticTables.ShortSlotAC
                If count = 0 Then
                    If Trim(emptyText) <> "" Then
                        ReportHelpers.ProcessInputText(emptyText, StaticTables.SendWaitFlag)
                        If ending <> StringTable.StringTable.GetResourceText(399230) Then
                            ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(399236), StaticTables.SendWaitFlag)
                        End If
                    End If
                    Exit Sub
                End If
                ' ReDim to count gives count+1 elements, so indexes 1..count fit. For example, a
                ' count of 3 gives elements 0..3.
                ReDim items(count)
                For index = 1 To count
                    items(index) = StaticTables.TextSlotsDO(index)
                Next
            ' Second list, which uses ShortSlotAD for its count and TextSlotsDP for its items.
            Case StringTable.StringTable.GetResourceText(399242)
                count = StaticTables.ShortSlotAD
                If count = 0 Then
                    If Trim(emptyText) <> "" Then
                        ReportHelpers.ProcessInputText(emptyText, StaticTables.SendWaitFlag)
                        If ending <> StringTable.StringTable.GetResourceText(399256) Then
                            ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(399262), StaticTables.SendWaitFlag)
                        End If
                    End If
                    Exit Sub
                End If
                ReDim items(count)
                For index = 1 To count
                    items(index) = StaticTables.TextSlotsDP(index)
                Next
            ' Third list, which uses ShortSlotAE for its count and TextSlotsDQ for its items.
            Case StringTable.StringTable.GetResourceText(399268)
                count = StaticTables.ShortSlotAE
                If count = 0 Then
                    If Trim(emptyText) <> "" Then
                        ReportHelpers.ProcessInputText(emptyText, StaticTables.SendWaitFlag)
                        If ending <> StringTable.StringTable.GetResourceText(399290) Then
                            ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(399296), StaticTables.SendWaitFlag)
                        End If
                    End If
                    Exit Sub
                End If
                ReDim items(count)
                For index = 1 To count
                    items(index) = StaticTables.TextSlotsDQ(index)
                Next
        End Select

        If count > 0 Then
            ' Sentence style builds a single string and sends it in one write.
            If listStyle = StringTable.StringTable.GetResourceText(399302) Then
                joined = ""
                For index = 1 To count
                    ' The first item is taken bare, so a one-item list gets neither the last-item
                    ' separator nor its trailing text. With items A, B and C, the result is A,
                    ' then the middle separator and B, then the final separator, C and the
                    ' trailing text.
                    If index = 1 Then
                        joined &= items(index)
                    ElseIf index = count Then
                        joined = joined & StringTable.StringTable.GetResourceText(399308) & items(index) & StringTable.StringTable.GetResourceText(399320)
                    Else
                        joined = joined & StringTable.StringTable.GetResourceText(399326) & items(index)
                    End If
                Next
                ' The prefix is trimmed and joined with a separator only when it has non-blank
                ' content.
                If Trim(prefix) <> "" Then joined = Trim(prefix) & StringTable.StringTable.GetResourceText(399334) & joined
                ReportHelpers.ProcessInputText(joined, StaticTables.SendWaitFlag)
                ' The closing text is written after the sentence unless ending matches this
                ' resource text.
                If ending <> StringTable.StringTable.GetResourceText(399340) Then
                    ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(399346), StaticTables.SendWaitFlag)
                End If
            ElseIf listStyle = StringTable.StringTable.GetResourceText(399352) Then
                ' This style surrounds the items with LKE calls before and after the loop. Each
                ' item also triggers three LKE calls built from styleArg, formatArg1 and
                ' formatArg2.
                ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(399358))
                If Trim(prefix) <> "" Then
                    ReportHelpers.ProcessInputText(Trim(prefix) & StringTable.StringTable.GetResourceText(399382), StaticTables.SendWaitFlag)
                End If
                For index = 1 To count
                    ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(399388), StaticTables.SendWaitFlag)
                    ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(399402) & styleArg & StringTable.StringTable.GetResourceText(399448))
                    ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(399456) & formatArg1 & StringTable.StringTable.GetResourceText(399506) & formatArg2 & StringTable.StringTable.GetResourceText(399540))
                    ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(399548))
                    ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(399602) & items(index), StaticTables.SendWaitFlag)
                    ' Items other than the last get a separator. The last item gets the closing
                    ' text, unless ending matches.
                    If index = count Then
                        If ending <> StringTable.StringTable.GetResourceText(399616) Then
                            ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(399622), StaticTables.SendWaitFlag)
                        End If
                    Else
                        ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(399628), StaticTables.SendWaitFlag)
                    End If
                Next
                ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(399636))
            Else
                ' Any listStyle that matches neither of the two texts above falls through to this
                ' plain per-item layout.
                ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(399672))
                If Trim(prefix) <> "" Then
                    ReportHelpers.ProcessInputText(Trim(prefix) & StringTable.StringTable.GetResourceText(399696), StaticTables.SendWaitFlag)
                End If
                For index = 1 To count
                    ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(399704) & items(index), StaticTables.SendWaitFlag)
                    If index = count Then
                        If ending <> StringTable.StringTable.GetResourceText(399720) Then
                            ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(399726), StaticTables.SendWaitFlag)
                        End If
                    Else
                        ReportHelpers.ProcessInputText(StringTable.StringTable.GetResourceText(399732), StaticTables.SendWaitFlag)
                    End If
                Next
                ZalroRel.General.LKE(StringTable.StringTable.GetResourceText(399740))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces the marked sections of the text and returns it trimmed
    ''' </summary>
    ''' <remarks></remarks>
    Public Function RemoveMarkedSections(ByVal text As String) As String
        ' Each of the three passes searches an uppercased copy, which makes matching
        ' case-insensitive, but splices pieces of the original text. A pass only starts if its
        ' first check finds a match, and it repeats until its loop check finds none.
        If InStr(UCase(text), StringTable.StringTable.GetResourceText(415952)) > 0 Then
            Do Until InStr(UCase(text), StringTable.StringTable.GetResourceText(415960)) = 0
                ' Suppose a match starts at position 5. Left keeps characters 1 to 4, then the
                ' replacement text is added, and Mid resumes at position 7. Exactly two characters
                ' at the match are dropped.
                text = Left(text, InStr(UCase(text), StringTable.StringTable.GetResourceText(415968)) - 1) & StringTable.StringTable.GetResourceText(415976) & Mid(text, InStr(UCase(text), StringTable.StringTable.GetResourceText(415996)) + 2)
            Loop
        End If
        If InStr(UCase(text), StringTable.StringTable.GetResourceText(416004)) > 0 Then
            Do Until InStr(UCase(text), StringTable.StringTable.GetResourceText(416012)) = 0
                text = Left(text, InStr(UCase(text), StringTable.StringTable.GetResourceText(416020)) - 1) & StringTable.StringTable.GetResourceText(416028) & Mid(text, InStr(UCase(text), StringTable.StringTable.GetResourceText(416048)) + 2)
            Loop
        End If
        If InStr(UCase(text), StringTable.StringTable.GetResourceText(416056)) > 0 Then
            Do Until InStr(UCase(text), StringTable.StringTable.GetResourceText(416064)) = 0
                text = Left(text, InStr(UCase(text), StringTable.StringTable.GetResourceText(416072)) - 1) & StringTable.StringTable.GetResourceText(416080) & Mid(text, InStr(UCase(text), StringTable.StringTable.GetResourceText(416100)) + 2)
            Loop
        End If
        ' Only leading and trailing spaces are removed. Interior spacing left by the replacements
        ' stays as it is.
        Return Trim(text)
    End Function
End Module
End Namespace

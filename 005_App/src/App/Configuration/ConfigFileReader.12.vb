' Rewrites a marked keyword inside a text line into a Visual Basic style form, and provides small
' helpers that trim text, rank one integer against two others, store a string in one of three
' slots, and adjust field text. The members share no state. Each works only through its
' parameters, and ToFieldExpression also reads values from LookupTables.StaticTables.
Namespace App.Configuration
Partial Module ConfigFileReader

    ''' <summary>
    ''' The line changes only when it contains "and", later a "#", and no "then" after that "#". For
    ''' example, "x and if # y" becomes "x " &amp; separator &amp; "If (1=1" &amp; separator &amp;
    ''' "# y", then trimmed.
    ''' </summary>
    Public Sub ReplaceMarkedSegment(ByRef line As String, ByRef separator As String)
        Dim pos As Integer
        Dim prefix As String
        Dim keyword As String
        Dim replacement As String
        Dim rest As String
        Dim work As String
        work = Trim(line)
        ' InStr matches substrings, so "and" inside a word such as "random" also counts, and only
        ' the first match is used.
        pos = InStr(1, work, "and")
        If (pos > 0) Then
            ' The prefix keeps any trailing spaces, because only the whole line was trimmed.
            prefix = Mid(work, 1, pos - 1)
            ' The keyword is cut from here, after the "and" text.
            work = Trim(Mid(work, pos + 3))
            pos = InStr(1, work, "#")
            If (pos > 0) Then
                keyword = Trim(Mid(work, 1, pos - 1))
                ' The rest starts with the "#" itself, so the marker survives into the rebuilt
                ' line.
                rest = Trim(Mid(work, pos))
                If (InStr(1, rest, "then") < 1) Then

                    ' Uppercasing makes the keyword match case-insensitive, and an unlisted
                    ' keyword is returned uppercased by the Else branch.
                    keyword = UCase(keyword)
                    If (keyword = "IF") Then
                        replacement = "If (1=1"
                    ElseIf (keyword = "FUNCTION") Then
                        replacement = "Function (1=1"
                    ElseIf (keyword = "ENDIF") Then
                        replacement = "End If"
                    ElseIf (keyword = "ELSE") Then
                        replacement = "Else"
                    ElseIf (keyword = "ELSEIF") Then
                        replacement = "Elseif"
                    ElseIf (keyword = "FOR") Then
                        replacement = "For (1=1"
                    ElseIf (keyword = "NEXT") Then
                        replacement = "Next"
                    ElseIf (keyword = "ENDFOR") Then
                        replacement = "Next"
                    ElseIf (keyword = "GOSUB") Then
                        replacement = "Sub(1=1"
                    ElseIf (keyword = "CASE") Then
                        replacement = "Case (1=1"
                    ElseIf (keyword = "ENDCASE") Then
                        replacement = "End Case"
                    ElseIf (keyword = "WHILE") Then
                        replacement = "While (1=1"
                    ElseIf (keyword = "ENDWHILE") Then
                        replacement = "End While"
                    ElseIf (keyword = "DOWHILE") Then
                        replacement = "While (1=1"
                    ElseIf (keyword = "ENDDOWHILE") Then
                        replacement = "End While"
                    ElseIf (keyword = "WEND") Then
                        replacement = "End While"
                    ElseIf (keyword = "ENDWHILE") Then
                        replacement = "End While"
                    ElseIf (keyword = "DO") Then
                        replacement = "Do While (1=1"
                    ElseIf (keyword = "UNTIL") Then
                        replacement = "Loop Until (1=1"
                    ElseIf (keyword = "UPDATETAG") Then
                        replacement = "Updatetag "
                    Else
                        replacement = keyword
                    End If
                    work = prefix & separator & replacement & separator & rest
                    line = Trim(work)

                End If
            End If
        End If
    End Sub
    Public Function TrimText(text As String) As String
        Dim result As String

        result = Trim(text)
        TrimText = result
    End Function
    ''' <summary>
    ''' Sets position to 1 when first is below both others, 2 when it lies between them, and 3 when
    ''' it is above both. For example, 5, 7, 2 gives 2. A tie with either value leaves position
    ''' unchanged.
    ''' </summary>
    Public Sub ClassifyOrder(ByRef position As Integer, ByRef first As Integer, ByRef second As Integer, ByRef third As Integer)
        If (first < second And first < third) Then
            position = 1
        ElseIf (first < second And first > third) Then
            position = 2
        ElseIf (first > second And first < third) Then
            position = 2
        ElseIf (first > second And first > third) Then
            position = 3
        End If
    End Sub
    ''' <summary>
    ''' An index outside 1 to 3 leaves all slots untouched.
    ''' </summary>
    Public Sub AssignByIndex(ByRef index As Integer, ByRef value As String, ByRef slot1 As String, ByRef slot2 As String, ByRef slot3 As String)
        Select Case index
            Case 1
                slot1 = value
            Case 2
                slot2 = value
            Case 3
                slot3 = value
        End Select
    End Sub
    Public Function ToFieldExpression(ByRef text As String) As String
        Dim pos As Short
        ' Empty text skips both changes, so the result is "".
        If (text <> "") Then
            ' Because text is passed ByRef, the caller's variable also receives this change and
            ' the one below.
            If (Mid(text, 1, 1) = LookupTables.StaticTables.TextValueGI) Then text = "Tel" & text
            pos = InStr(text, CStr(LookupTables.StaticTables.ObjectSlotDB))
            ' Only the first match is changed, and exactly one character at that position is
            ' replaced.
            If (pos > 0) Then text = Left(text, pos - 1) & LookupTables.StaticTables.TextValueGI & Mid(text, pos + 1)
        End If
        ToFieldExpression = Trim(text)
    End Function
End Module
End Namespace

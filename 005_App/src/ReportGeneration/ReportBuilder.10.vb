' Writes report content into a Word document as WordprocessingML fragments, each passed to
' ReportHelpers.ProcessInputText along with a paragraph flag. ProcessDirective reads the general,
' group and item texts held in ReportHelpers and writes a header and then labelled lines, or a
' default text when nothing applies. A directive code can hide the general, group or item level.
' WriteSegments writes a semicolon-separated list as tab-separated runs, and WriteValueLine writes
' a value or a number. WriteSegments and WriteValueLine read settings shared through
' LookupTables.StaticTables.
Imports Microsoft.Office.Interop.Word

Namespace ReportGeneration
Partial Module ReportBuilder


	''' <summary>
	''' Writes one section from the data held in ReportHelpers. The three Short flags use -1 for
	''' true and 0 for false, and each flag is set only if at least one non-blank text exists at its
	''' level.
	''' </summary>
	Public Sub ProcessDirective(ByRef directiveCode As String, ByRef headerText As String, ByRef defaultText As String, ByRef paragraphFlag As Boolean)
		Dim anyWritten As Short
		Dim groupIndex As Short
		Dim itemIndex As Short
		Dim hasItems As Short
		Dim hasGeneral As Short = 0
		Dim groupWritten As Short
		Dim hasGroups As Short = 0
		Dim text As String
		Dim parts() As String
		hasItems = 0
		anyWritten = 0
		If Trim(AsbestosReportTools.ReportHelpers.GeneralText) <> "" Then hasGeneral = -1
		' The ISLE1 to ISLE3 codes ignore the general text even when it is filled in.
		If directiveCode = "ISLE1" Or directiveCode = "ISLE2" Or directiveCode = "ISLE3" Then hasGeneral = 0
		For groupIndex = 1 To AsbestosReportTools.ReportHelpers.GroupCount
			If Trim(AsbestosReportTools.ReportHelpers.GroupText(groupIndex)) <> "" Then hasGroups = -1 : Exit For
		Next groupIndex
		If directiveCode = "ISLHZ_" Or directiveCode = "ISLHZ_D" Or directiveCode = "ISLHZ_E" Then hasGroups = 0
		For groupIndex = 1 To AsbestosReportTools.ReportHelpers.GroupCount
			For itemIndex = 1 To AsbestosReportTools.ReportHelpers.ColumnCounts(groupIndex)
				' Exit For leaves only the item loop, so the group loop keeps scanning, but
				' hasItems stays -1 once it has been set.
				If Trim(AsbestosReportTools.ReportHelpers.ItemText(groupIndex, itemIndex)) <> "" Then hasItems = -1 : Exit For
			Next itemIndex
		Next groupIndex
		If directiveCode = "SUBCE" Or directiveCode = "SUBCF" Or directiveCode = "SUBCG" Then hasItems = 0
		' When no level applies, only the trimmed default text and a break are written, and
		' nothing at all if that text is blank.
		If hasGeneral = 0 And hasGroups = 0 And hasItems = 0 Then
			If Trim(defaultText) <> "" Then
				text = Trim(defaultText) & "<w:br/>"
				AsbestosReportTools.ReportHelpers.ProcessInputText(text, paragraphFlag)
			End If
		Else
			' The header is written only when it is non-blank.
			If Trim(headerText) = "" Then
			ElseIf Trim(headerText) <> "" Then
				text = Trim(headerText) & "<w:br/>"
				AsbestosReportTools.ReportHelpers.ProcessInputText(text, paragraphFlag)
			Else
				text = ""
				AsbestosReportTools.ReportHelpers.ProcessInputText(text, paragraphFlag)
			End If

			If hasGeneral = -1 Then
				' The general text gets its own closed run followed by a line break.
				text = "<w:t xml:space=""preserve"">" & Trim(AsbestosReportTools.ReportHelpers.GeneralText) & "</w:t><w:br/>"
				AsbestosReportTools.ReportHelpers.ProcessInputText(text, paragraphFlag)
			End If

			If hasGroups = -1 Or hasItems = -1 Then
				For groupIndex = 1 To AsbestosReportTools.ReportHelpers.GroupCount
					groupWritten = 0

					' The ISLHZ codes skip the group line, so each item then takes the
					' separate-run path further down.
					If directiveCode <> "ISLHZ_" And directiveCode <> "ISLHZ_D" And directiveCode <> "ISLHZ_E" Then
						If Trim(AsbestosReportTools.ReportHelpers.GroupText(groupIndex)) <> "" Then
							' The run is opened here and left unclosed, and "***" is stripped from
							' the text, so a label Roof with group text "tiles***" gives "Roof -
							' tiles".
							text = "<w:t xml:space=""preserve"">" & App.Configuration.ConfigFileReader.TrimText(AsbestosReportTools.ReportHelpers.Labels(groupIndex)) & " - " & Replace(AsbestosReportTools.ReportHelpers.GroupText(groupIndex), "***", "", 1, -1, CompareMethod.Binary)
							AsbestosReportTools.ReportHelpers.ProcessInputText(text, paragraphFlag)
							groupWritten = -1
							anyWritten = -1
						End If
					End If

					If directiveCode <> "SUBCE" And directiveCode <> "SUBCF" And directiveCode <> "SUBCG" Then

						For itemIndex = 1 To AsbestosReportTools.ReportHelpers.ColumnCounts(groupIndex)
							If Trim(AsbestosReportTools.ReportHelpers.ItemText(groupIndex, itemIndex)) <> "" Then
								If groupWritten = -1 Then
									' While the group run is open, each item closes the current
									' run and opens a new one inside the same line, so an item
									' written after the Roof example reads "suffix - item text"
									' with no label.
									text = "</w:t><w:t xml:space=""preserve"">"
									AsbestosReportTools.ReportHelpers.ProcessInputText(text, paragraphFlag)
									text = AsbestosReportTools.ReportHelpers.Suffixes(groupIndex, itemIndex) & " - " & Trim(AsbestosReportTools.ReportHelpers.ItemText(groupIndex, itemIndex))
									AsbestosReportTools.ReportHelpers.ProcessInputText(text, paragraphFlag)
								Else
									' Without a group line, each item becomes a complete run of
									' its own, "suffix - label - item text", followed by a break.
									ReDim parts(6)
									parts(0) = "<w:t xml:space=""preserve"">"
									parts(1) = AsbestosReportTools.ReportHelpers.Suffixes(groupIndex, itemIndex)
									parts(2) = " - "
									parts(3) = App.Configuration.ConfigFileReader.TrimText(AsbestosReportTools.ReportHelpers.Labels(groupIndex))
									parts(4) = " - "
									parts(5) = Trim(AsbestosReportTools.ReportHelpers.ItemText(groupIndex, itemIndex))
									parts(6) = "</w:t><w:br/>"
									text = Join(parts, "")
									AsbestosReportTools.ReportHelpers.ProcessInputText(text, paragraphFlag)
									anyWritten = -1
								End If
							End If
						Next itemIndex

						' Closes the run opened at the group line, after which the next group
						' starts on a new line.
						If groupWritten = -1 Then
							text = "</w:t><w:br/>"
							AsbestosReportTools.ReportHelpers.ProcessInputText(text, paragraphFlag)
						End If
					Else
						' SUBC codes skip the items, but an open group run still has to be closed
						' here.
						If groupWritten = -1 Then
							text = "</w:t><w:br/>"
							AsbestosReportTools.ReportHelpers.ProcessInputText(text, paragraphFlag)
						End If
					End If
				Next groupIndex
			End If
		End If
	End Sub

    ''' <summary>
    ''' Splits the trimmed text at each semicolon, writes every piece followed by a tab, and writes
    ''' the last piece without one.
    ''' </summary>
    Public Sub WriteSegments(ByRef sourceText As String, ByRef directiveCode As String)

        Dim segment As String
        Dim remaining As String
        Dim separatorPos As Short
        Dim flag As Boolean
        Dim markup As String

        remaining = Trim(sourceText)
        If remaining <> "" Then
            Do
                separatorPos = CShort(InStr(remaining, ";"))
                If separatorPos > 0 Then
                    segment = Mid(remaining, 1, separatorPos - 1)
                    ' The shared TextFlag is read before each write and stored back afterwards, so
                    ' any change that ProcessInputText makes to the flag carries over to the next
                    ' call.
                    flag = CBool(LookupTables.StaticTables.TextFlag)
                    AsbestosReportTools.ReportHelpers.ProcessInputText(segment, flag)
                    LookupTables.StaticTables.TextFlag = flag
                    markup = "<w:tab/>"
                    flag = CBool(LookupTables.StaticTables.TextFlag)
                    AsbestosReportTools.ReportHelpers.ProcessInputText(markup, flag)
                    LookupTables.StaticTables.TextFlag = flag
                    ' This skips two characters, the semicolon and the one after it, so "A; B"
                    ' gives "A" and then "B".
                    remaining = Mid(remaining, separatorPos + 2)
                Else
                    flag = CBool(LookupTables.StaticTables.TextFlag)
                    AsbestosReportTools.ReportHelpers.ProcessInputText(remaining, flag)
                    LookupTables.StaticTables.TextFlag = flag
                    ' For ISLSED, a literal "; " run follows the final segment.
                    If directiveCode = "ISLSED" Then
                        markup = "<w:t xml:space=""preserve"">; </w:t>"
                        flag = CBool(LookupTables.StaticTables.TextFlag)
                        AsbestosReportTools.ReportHelpers.ProcessInputText(markup, flag)
                        LookupTables.StaticTables.TextFlag = flag
                    End If
                    Exit Do
                End If
            Loop
        End If

    End Sub

    ''' <summary>
    ''' Writes either a value followed by a suffix or a numbering prefix, depending on the shared
    ''' TextValueFQ setting.
    ''' </summary>
    Public Sub WriteValueLine( _
    ByRef numberText As String, _
    ByRef valueText As String, _
    ByRef paragraphFlag As Boolean _
    )

        Dim line As String
        Dim numberLine As String

        If LookupTables.StaticTables.TextValueFQ = "conditional" Then
            If valueText <> "" Then
                ' NULLS is matched without regard to case or surrounding spaces, and it writes
                ' nothing before the suffix.
                If Trim(UCase(valueText)) = "NULLS" Then line = "" Else line = Trim(valueText) & ", "
            Else
                ' An empty value is written as "Not Observed, ".
                line = "Not Observed, "
            End If
            ' TextValueFS is always appended in conditional mode, even when the line before it is
            ' empty.
            line = line & LookupTables.StaticTables.TextValueFS
            AsbestosReportTools.ReportHelpers.ProcessInputText(line, paragraphFlag)
        Else
            If numberText <> "" Then
                numberLine = Trim(numberText)
                AsbestosReportTools.ReportHelpers.ProcessInputText(numberLine, paragraphFlag)
            Else
                ' When no number is given, "1. " is written.
                numberLine = "1. "
                AsbestosReportTools.ReportHelpers.ProcessInputText(numberLine, paragraphFlag)
            End If
        End If

    End Sub

End Module
End Namespace

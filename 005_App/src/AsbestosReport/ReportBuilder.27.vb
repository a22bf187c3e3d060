' Builds a table from the field parameters. Numeric parameters are checked against ranges and fall
' back to string-table defaults. A recipient string is assembled from TextValueJO and TextValueJN.
' The code then writes fixed strings through ZalroRel.General.LKE and emits rows, each made by
' WriteSection, an optional default-text line and three ProcessInputText calls. Rows come first
' from the non-blank lines of a text file, then from numbered fields of the recipient, and last
' comes one row for display name 1019 joined with TextValueJN.
Namespace AsbestosReport
	Partial Friend Module ReportBuilder
		''' <summary>
		''' break out the field parameters
		''' </summary>
		''' <param name="array_of_field_parameters">all the field parameters</param>
		Public Sub GenerateReport(ByRef array_of_field_parameters() As String, ByRef is_user_field As Boolean)
			'set the table number
			Dim table_number As String
			' The array must reach index 9, since indexes 3 through 9 are all read below.
			table_number = array_of_field_parameters(7)
			Dim temp_number As Int16
			' -1 acts as a sentinel: when CShort fails under Resume Next, temp_number keeps -1, so
			' a bad value such as "abc" ends up with the default.
			temp_number = -1
			On Error Resume Next
			temp_number = CShort(table_number)
			On Error GoTo 0
			table_number = StringTable.StringTable.GetString(554158)
			' Table numbers 0 to 30 are kept. For example, "12" becomes "12", while "31" or "-2"
			' gets the default.
			If temp_number >= 0 And temp_number <= 30 Then
				table_number = CStr(temp_number)
			End If

			'set the row number
			Dim row_number As String
			row_number = array_of_field_parameters(4)
			temp_number = -1
			On Error Resume Next
			temp_number = CShort(row_number)
			On Error GoTo 0
			row_number = StringTable.StringTable.GetString(554164)
			' Unlike the table number, row numbers must be 1 to 30, so "0" gets the default.
			If temp_number >= 1 And temp_number <= 30 Then
				row_number = CStr(temp_number)
			End If

			Dim prefix As String
			prefix = array_of_field_parameters(3)
			If prefix = "" Then prefix = StringTable.StringTable.GetString(554172)

			'optional - keyword
			'optional - position in multiline

			Dim keyword As String
			keyword = array_of_field_parameters(5)
			temp_number = -1
			On Error Resume Next
			temp_number = CShort(keyword)
			On Error GoTo 0
			keyword = StringTable.StringTable.GetString(554198)
			' The keyword and the multiline position are kept only when positive; zero or a failed
			' conversion gives the default.
			If temp_number > 0 Then keyword = CStr(temp_number)

			Dim position_in_multiline As String
			position_in_multiline = array_of_field_parameters(6)
			temp_number = -1
			On Error Resume Next
			temp_number = CShort(position_in_multiline)
			On Error GoTo 0
			position_in_multiline = StringTable.StringTable.GetString(554206)
			If temp_number > 0 Then position_in_multiline = CStr(temp_number)

			Dim default_text As String
			default_text = ""
			temp_number = -1
			On Error Resume Next
			' ParseLeadingNumber's result goes through CDbl and then CShort, so a result of 7.6
			' becomes 8.
			temp_number = CShort(CDbl(AsbestosReportTools.ReportHelpers.ParseLeadingNumber(array_of_field_parameters(9))))
			On Error GoTo 0
			' Only values 6 to 19 set default_text. Otherwise it stays empty and every
			' default-text LKE call below is skipped.
			If temp_number > 5 And temp_number < 20 Then default_text = CStr(temp_number)

			Dim recipient As String

			recipient = Trim(LookupTables.StaticTables.TextValueJO)
			If LookupTables.StaticTables.TextValueJN <> "" Then

				If recipient <> "" Then

					' The separator is appended only when the last two characters are not already
					' that string, which avoids doubling it.
					If Right(recipient, 2) <> StringTable.StringTable.GetString(554216) Then recipient = recipient & StringTable.StringTable.GetString(554224)

				End If
				recipient = recipient & App.Dialogs.MessageBuilder.GetDisplayName(1019) & StringTable.StringTable.GetString(554232) & LookupTables.StaticTables.TextValueJN

			End If

			' The wrapper strings are added only to a non-empty recipient, and the closing one
			' only when the last character isn't already it.
			recipient = Replace(recipient, StringTable.StringTable.GetString(554238), StringTable.StringTable.GetString(554246))
			If recipient <> "" Then
				recipient = StringTable.StringTable.GetString(554252) & recipient
				If Right(recipient, 1) <> StringTable.StringTable.GetString(554258) Then recipient = recipient & StringTable.StringTable.GetString(554264)
			End If

			Dim a_string As String

			a_string = StringTable.StringTable.GetString(554270) & table_number & StringTable.StringTable.GetString(554326) & table_number & StringTable.StringTable.GetString(554358)
			' These three fixed strings are written once, before any row; table_number is inserted
			' twice into the first.
			ZalroRel.General.LKE(a_string)
			a_string = StringTable.StringTable.GetString(554454)
			ZalroRel.General.LKE(a_string)
			a_string = StringTable.StringTable.GetString(554560)
			ZalroRel.General.LKE(a_string)

			Dim array_of_lines() As String
			Dim counter As Int16
			Dim row_counter As Int16
			Dim line As String
			Dim data_row As Int16
			Dim list_of_row_select As String
			Dim found_one As Boolean

			Dim error_trap As Int16
			error_trap = 0

			Dim text_file_num As Int16
			text_file_num = CShort(FreeFile())

			' If FileOpen fails, file_error sets error_trap to 1 and Resume Next carries on at the
			' following line, so the file loop is skipped.
			On Error GoTo file_error

			a_string = StringTable.StringTable.GetString(554666)
			FileOpen(text_file_num, App.Folders.FolderPaths.ResolveFilePath(a_string), OpenMode.Input, OpenAccess.Read, OpenShare.Shared)

			On Error GoTo 0

			counter = 0
			' Index 0 is never filled. File lines occupy indexes 1 to counter, which the search
			' loop below relies on.
			ReDim array_of_lines(counter)

			'process the text file into the list of lines
			If error_trap = 0 Then
				While EOF(text_file_num) = False
					line = LineInput(text_file_num)
					line = Trim(line)
					If Not line = "" Then
						counter = counter + 1
						ReDim Preserve array_of_lines(counter)

						array_of_lines(counter) = line

						list_of_row_select = StringTable.StringTable.GetString(554716)
						' The alternative row selection is used when the recipient contains this
						' line wrapped in delimiters, compared case-insensitively.
						If InStr(UCase(recipient), UCase(StringTable.StringTable.GetString(554722) & line & StringTable.StringTable.GetString(554728))) > 0 Then list_of_row_select = StringTable.StringTable.GetString(554734)

						'apply it to the table

						WriteSection(list_of_row_select, row_number, prefix, keyword, position_in_multiline)
						If default_text <> "" Then
							a_string = StringTable.StringTable.GetString(554740) & default_text & StringTable.StringTable.GetString(554786)
							ZalroRel.General.LKE(a_string)
						End If

						a_string = StringTable.StringTable.GetString(554794)
						' Each row sends an opening string, the line itself and a closing string
						' to ProcessInputText, passing is_user_field through.
						AsbestosReportTools.ReportHelpers.ProcessInputText(a_string, is_user_field)
						AsbestosReportTools.ReportHelpers.ProcessInputText(line, is_user_field)
						a_string = StringTable.StringTable.GetString(554810)
						AsbestosReportTools.ReportHelpers.ProcessInputText(a_string, is_user_field)
					End If
				End While
				' The file is closed only when it was opened, since error_trap guards the whole
				' block.
				FileClose(text_file_num)
			End If

			' The two branches differ only in filtering against file lines and in the selection
			' strings they use.
			If counter > 0 Then

				data_row = 1
				Do
					' Fields are read starting at number 2, and reading stops at the first empty
					' field, so a blank field in the middle ends the loop.
					data_row = data_row + 1

					line = ZalroRel.General.GetField(recipient, CStr(data_row))
					If line = "" Then Exit Do

					' Fields starting with display name 1019 are skipped, case-insensitively,
					' because that entry is written as the last row.
					If Left(UCase(line), Len(App.Dialogs.MessageBuilder.GetDisplayName(1019))) <> UCase(App.Dialogs.MessageBuilder.GetDisplayName(1019)) Then
						found_one = False

						' This is a case-insensitive linear search; recipient fields already
						' written from the file are not repeated.
						For row_counter = 1 To counter
							If UCase(line) = UCase(array_of_lines(row_counter)) Then
								found_one = True
								Exit For
							End If
						Next row_counter

						If found_one = False Then
							list_of_row_select = StringTable.StringTable.GetString(554816)
							WriteSection(list_of_row_select, row_number, prefix, keyword, position_in_multiline)
							If default_text <> "" Then
								a_string = StringTable.StringTable.GetString(554822) & default_text & StringTable.StringTable.GetString(554868)
								ZalroRel.General.LKE(a_string)
							End If

							a_string = StringTable.StringTable.GetString(554876)
							AsbestosReportTools.ReportHelpers.ProcessInputText(a_string, is_user_field)
							AsbestosReportTools.ReportHelpers.ProcessInputText(line, is_user_field)
							a_string = StringTable.StringTable.GetString(554892)
							AsbestosReportTools.ReportHelpers.ProcessInputText(a_string, is_user_field)
						End If
					End If
				Loop

			Else

				data_row = 1
				Do
					data_row = data_row + 1

					line = ZalroRel.General.GetField(recipient, CStr(data_row))
					If line = "" Then Exit Do

					If Left(UCase(line), Len(App.Dialogs.MessageBuilder.GetDisplayName(1019))) <> UCase(App.Dialogs.MessageBuilder.GetDisplayName(1019)) Then
						list_of_row_select = StringTable.StringTable.GetString(554898)
						WriteSection(list_of_row_select, row_number, prefix, keyword, position_in_multiline)
						If default_text <> "" Then
							a_string = StringTable.StringTable.GetString(554904) & default_text & StringTable.StringTable.GetString(554950)
							ZalroRel.General.LKE(a_string)
						End If

						a_string = StringTable.StringTable.GetString(554958)
						AsbestosReportTools.ReportHelpers.ProcessInputText(a_string, is_user_field)
						AsbestosReportTools.ReportHelpers.ProcessInputText(line, is_user_field)
						a_string = StringTable.StringTable.GetString(554974)
						AsbestosReportTools.ReportHelpers.ProcessInputText(a_string, is_user_field)
					End If
				Loop

			End If

			' The final row is always written, even when TextValueJN is empty.
			line = App.Dialogs.MessageBuilder.GetDisplayName(1019) & StringTable.StringTable.GetString(554980) & LookupTables.StaticTables.TextValueJN
			list_of_row_select = StringTable.StringTable.GetString(554986)

			' Its selection changes when the recipient contains this line wrapped in delimiters,
			' using the same test as for file lines.
			If InStr(UCase(recipient), UCase(StringTable.StringTable.GetString(554992) & line & StringTable.StringTable.GetString(554998))) > 0 Then list_of_row_select = StringTable.StringTable.GetString(555004)
			WriteSection(list_of_row_select, row_number, prefix, keyword, position_in_multiline)
			If default_text <> "" Then
				a_string = StringTable.StringTable.GetString(555010) & default_text & StringTable.StringTable.GetString(555056)
				ZalroRel.General.LKE(a_string)
			End If

			a_string = StringTable.StringTable.GetString(555064)
			AsbestosReportTools.ReportHelpers.ProcessInputText(a_string, is_user_field)
			AsbestosReportTools.ReportHelpers.ProcessInputText(line, is_user_field)

			' Unless index 8 equals the given string, one extra ProcessInputText string and one
			' extra LKE string close the output.
			If Not array_of_field_parameters(8) = StringTable.StringTable.GetString(555080) Then
				a_string = StringTable.StringTable.GetString(555086)
				AsbestosReportTools.ReportHelpers.ProcessInputText(a_string, is_user_field)
				a_string = StringTable.StringTable.GetString(555092)
				ZalroRel.General.LKE(a_string)
			End If

			Exit Sub
file_error:

			error_trap = 1
			' Resume Next returns to the statement after FileOpen, leaving error_trap set to 1.
			Resume Next
		End Sub
	End Module
End Namespace

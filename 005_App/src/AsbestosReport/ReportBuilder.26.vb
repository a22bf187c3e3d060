' Writes one report table from the settings in o. It decides which of four columns to show and
' splits a fixed total of 16.3 among them by weight. It then sends out a header, a heading row,
' one row per entry of ReportHelpers.Records, optional summary rows and a footer, through
' General.LKE and ReportHelpers.ProcessInputText. The heading and record loops both walk the same
' column-order list W7, taken from o(8) or built from fixed keys when o(8) is empty.
' ReportFormatter.ShowNotice is called between cells, and in the summary rows the number of calls
' follows the shown-column count S2.
Imports App.Dialogs
Imports App.ReportFiles
Imports AsbestosReportTools
Imports ZalroRel

Namespace AsbestosReport
Partial Module ReportBuilder
	''' <summary>
	''' Reads o(2) through o(9), so o needs at least ten elements. o(8) is rewritten in place, and
	''' the caller's array sees that change. v is passed on to every ProcessInputText and
	''' SplitAndProcessEntries call.
	''' </summary>
	Public Sub BuildReportLines(ByRef o() As String, ByRef v As Boolean)
		Dim A As Short
		Dim DefLVLa As Double
		Dim T4 As Short
		Dim w As String
		Dim w1 As Boolean
		Dim NA As Boolean
		Dim W81 As String
		Dim W5 As String = ""
		Dim W7 As String
		Dim W8 As String
		Dim B1 As String
		Dim W2J As String
		Dim DefLVL0 As Double
		Dim B0 As Short
		Dim C0 As Short
		Dim BZ0 As String
		Dim BZ1 As String
		Dim BZ2 As String
		Dim CLG0 As String
		Dim BG0 As Double
		Dim al As Double
		Dim AR0 As Double
		Dim Q As Short
		Dim Q3 As Double
		Dim SM2 As String
		Dim SM As Double
		Dim SML As Double
		Dim S2 As Short
		Dim VA As String = ""
		Dim VN As String
		Dim VM As String
		Dim VO As String
		Dim VAL As String
		Dim VALo As String
		w = o(2)
		Dim W9 As String
		Dim VASB As String
		VASB = o(3)
		VN = o(4)
		VM = o(5)
		VO = o(7)
		W9 = o(9)
		' T4 falls back to 10 when o(4) is empty or its leading number lies outside 4 to 13. For
		' example, a parsed 3 or 14 gives 10, while a parsed 8 gives 8.
		If VN = "" Then
			T4 = 10
		ElseIf ReportHelpers.ParseLeadingNumber(VN) < 4 Or ReportHelpers.ParseLeadingNumber(VN) > 13 Then
			T4 = 10
		Else
			T4 = CShort(ReportHelpers.ParseLeadingNumber(VN))
		End If
		' VAL and VALo always get the same text. It is the parsed number when that number is 0 to
		' 9; otherwise it is table text, chosen separately for a blank value and for an
		' out-of-range one.
		If Trim(VASB) = "" Then
			VAL = StringTable.StringTable.GetString(549974)
			VALo = StringTable.StringTable.GetString(549980)
		Else
			If ReportHelpers.ParseLeadingNumber(VASB) < 0 Or ReportHelpers.ParseLeadingNumber(VASB) > 9 Then
				VAL = StringTable.StringTable.GetString(549986)
				VALo = StringTable.StringTable.GetString(549992)
			Else
				VAL = Trim(Str(ReportHelpers.ParseLeadingNumber(VASB)))
				VALo = Trim(Str(ReportHelpers.ParseLeadingNumber(VASB)))
			End If
		End If
		' DefLVLa is the total that the shown columns share between them.
		DefLVLa = 16.3
		NA = True
		' A non-empty o(8) clears NA and is normalised here before it is used as the column-order
		' list.
		If o(8) <> "" Then
			NA = False
			o(8) = Replace(o(8), StringTable.StringTable.GetString(549998), StringTable.StringTable.GetString(550004), 1, -1, CompareMethod.Binary)
			' The replacement repeats until the searched text no longer occurs, because a single
			' Replace pass can form new occurrences out of the text it inserts.
			Do
				o(8) = Replace(o(8), StringTable.StringTable.GetString(550010), StringTable.StringTable.GetString(550018), 1, -1, CompareMethod.Binary)
			Loop While InStr(o(8), StringTable.StringTable.GetString(550024), CompareMethod.Binary) <> 0
			' Drops one leading character and makes sure of one trailing character, so that
			' GetField sees a consistent delimiter layout.
			If Left(o(8), 1) = StringTable.StringTable.GetString(550032) Then
				o(8) = Mid(o(8), 2)
			End If
			If Right(o(8), 1) <> StringTable.StringTable.GetString(550038) Then
				o(8) = o(8) & StringTable.StringTable.GetString(550044)
			End If
		End If
		W7 = o(8)
		' Each of the four column settings comes from tokens 1 to 4 of o(6), each with its own
		' default text, and W7 is passed along.
		BZ0 = ReportGeneration.ReportBuilder.ReadToken((o(6)), 1, StringTable.StringTable.GetString(550050), W7)
		BZ1 = ReportGeneration.ReportBuilder.ReadToken((o(6)), 2, StringTable.StringTable.GetString(550056), W7)
		BZ2 = ReportGeneration.ReportBuilder.ReadToken((o(6)), 3, StringTable.StringTable.GetString(550062), W7)
		CLG0 = ReportGeneration.ReportBuilder.ReadToken((o(6)), 4, StringTable.StringTable.GetString(550068), W7)
		' With no list in o(8), the order is rebuilt. Each of five keys found in the prefixed W7
		' appends its fixed entry, so the resulting order depends only on the sequence of these
		' tests, not on where the keys appear.
		If NA Then
			W81 = ""
			W7 = StringTable.StringTable.GetString(550074) & W7
			If InStr(W7, StringTable.StringTable.GetString(550080)) > 0 Then W81 &= StringTable.StringTable.GetString(550090)
			If InStr(W7, StringTable.StringTable.GetString(550098)) > 0 Then W81 &= StringTable.StringTable.GetString(550108)
			If InStr(W7, StringTable.StringTable.GetString(550116)) > 0 Then W81 &= StringTable.StringTable.GetString(550126)
			If InStr(W7, StringTable.StringTable.GetString(550134)) > 0 Then W81 &= StringTable.StringTable.GetString(550144)
			If InStr(W7, StringTable.StringTable.GetString(550152)) > 0 Then W81 &= StringTable.StringTable.GetString(550162)
			W7 = W81
		End If
		' Column weights are 5, 1.2, 2 and 2, and DefLVL0 sums the weights of the shown columns.
		' BZ0 and BZ1 count when they differ from their table value; BZ2 and CLG0 count when they
		' equal theirs.
		A = 5
		BG0 = 1.2
		B0 = 2
		C0 = 2
		DefLVL0 = 0
		If BZ0 <> StringTable.StringTable.GetString(550170) Then DefLVL0 += A
		If BZ1 <> StringTable.StringTable.GetString(550176) Then DefLVL0 += BG0
		If BZ2 = StringTable.StringTable.GetString(550182) Then DefLVL0 += B0
		If CLG0 = StringTable.StringTable.GetString(550188) Then DefLVL0 += C0
		AR0 = 0
		al = 0
		Q3 = 0
		SM = 0
		' Each shown column gets its weight's fraction of 16.3, and hidden ones stay 0. For
		' example, with only the first and third columns shown, DefLVL0 is 7, so AR0 is 16.3/7*5 ≈
		' 11.64 and Q3 is 16.3/7*2 ≈ 4.66 before Format and CDbl round them.
		If BZ0 <> StringTable.StringTable.GetString(550194) Then AR0 = CDbl(Format(DefLVLa / DefLVL0 * A, StringTable.StringTable.GetString(550200)))
		If BZ1 <> StringTable.StringTable.GetString(550210) Then al = CDbl(Format(DefLVLa / DefLVL0 * BG0, StringTable.StringTable.GetString(550216)))
		If BZ2 = StringTable.StringTable.GetString(550226) Then Q3 = CDbl(Format(DefLVLa / DefLVL0 * B0, StringTable.StringTable.GetString(550232)))
		If CLG0 = StringTable.StringTable.GetString(550242) Then SM = CDbl(Format(DefLVLa / DefLVL0 * C0, StringTable.StringTable.GetString(550248)))
		' SML is what rounding lost from 16.3. Each step below clears it, so only the first
		' nonzero column absorbs it. AR0 takes only a positive remainder; a negative one passes on
		' to al.
		SML = CDbl(AR0) + CDbl(al) + CDbl(Q3) + CDbl(SM)
		SML = CDbl(Format(DefLVLa - SML, StringTable.StringTable.GetString(550258)))
		If SML <> 0 Then
			If SML > 0 And CDbl(AR0) > 0 Then AR0 += SML : SML = 0
			If SML <> 0 And CDbl(al) > 0 Then al += SML : SML = 0
			If SML <> 0 And CDbl(Q3) > 0 Then Q3 += SML : SML = 0
			If SML <> 0 And CDbl(SM) > 0 Then SM += SML : SML = 0
		End If
		Dim Q4 As Short
		Dim Q3V As String
		Dim Q5 As Short
		' w1 is always True, so Q5 ends equal to ReportHelpers.RecordCount.
		For Q4 = 1 To ReportHelpers.RecordCount
			w1 = True
			If w1 Then
				Q5 += 1
			End If
		Next
		' With no records, the outcome depends on VO. One case writes VO and a fixed line, then
		' stops; the other carries on with Q5 set to 1 and VO replaced by table text.
		If Q5 < 1 And VO <> StringTable.StringTable.GetString(550268) Then
			If Trim(VO) <> "" Then
				ReportHelpers.ProcessInputText(VO, v)
				ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(550274), v)
			End If
			Exit Sub
		ElseIf Q5 < 1 And VO = StringTable.StringTable.GetString(550280) Then
			Q5 = 1
			VO = StringTable.StringTable.GetString(550286)
		End If
		' Q5 is the row count written into the header: records plus 1, plus 5 more when W9 differs
		' from its table value. The later W9 block writes five labelled rows. For example, 3
		' records with that block give 9.
		If W9 <> StringTable.StringTable.GetString(550300) Then Q5 += 5
		' Entries in o(2) are processed before any table output.
		If Trim(w) <> "" Then ReportGeneration.ReportBuilder.SplitAndProcessEntries(w, "", v)
		' S2 counts the shown columns, using the same equal or not-equal pattern as the weights.
		' It is written into the header and sizes the separator runs further down.
		S2 = 0
		If BZ0 <> StringTable.StringTable.GetString(550306) Then S2 += 1
		If BZ1 <> StringTable.StringTable.GetString(550312) Then S2 += 1
		If BZ2 = StringTable.StringTable.GetString(550318) Then S2 += 1
		If CLG0 = StringTable.StringTable.GetString(550324) Then S2 += 1
		Q5 += 1
		' Q3V is the fourth column's share minus 0.3 and SM2 the third column's share minus 0.3.
		' They appear in those columns' cell lines, and Q3V also in the summary rows. CStr follows
		' the current culture.
		Q3V = CStr(SM - 0.3)
		SM2 = CStr(Q3 - 0.3)
		General.LKE(StringTable.StringTable.GetString(550330) & Str(S2) & StringTable.StringTable.GetString(550394) & Str(Q5) & StringTable.StringTable.GetString(550420))
		General.LKE(StringTable.StringTable.GetString(550426))
		If VA <> "" Then
			General.LKE(StringTable.StringTable.GetString(550466) & Str(T4) & StringTable.StringTable.GetString(550512) & VA & StringTable.StringTable.GetString(550536))
		Else
			General.LKE(StringTable.StringTable.GetString(550544) & Str(T4) & StringTable.StringTable.GetString(550590))
		End If
		General.LKE(StringTable.StringTable.GetString(550598) & VAL & StringTable.StringTable.GetString(550654) & VALo & StringTable.StringTable.GetString(550686))
		General.LKE(StringTable.StringTable.GetString(550782))
		General.LKE(StringTable.StringTable.GetString(550856))
		General.LKE(StringTable.StringTable.GetString(550926))
		General.LKE(StringTable.StringTable.GetString(550954))
		General.LKE(StringTable.StringTable.GetString(550990))
		General.LKE(StringTable.StringTable.GetString(551010))
		General.LKE(StringTable.StringTable.GetString(551040))
		ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(551076), v)
		Dim ab As Boolean
		ab = True
		' SML now serves as a 1-based field index into W7. The loop stops at the first field that
		' comes back empty.
		SML = 0
		While True
			SML += 1
			W2J = General.GetField(W7, CStr(SML))
			If W2J = "" Then Exit While
			Select Case W2J
				Case StringTable.StringTable.GetString(551094)
					If BZ0 <> StringTable.StringTable.GetString(551100) Then
						' ab stays True until the first heading is written, so a separator falls
						' only between headings. Keys that match no case, or whose column is
						' hidden, write nothing, and a repeated key writes its heading again.
						If Not (ab) Then ReportFormatter.ShowNotice()
						ab = False
						General.LKE(StringTable.StringTable.GetString(551106) & AR0 & StringTable.StringTable.GetString(551174) & W5 & StringTable.StringTable.GetString(551228))
						ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1010), v)
					End If
				Case StringTable.StringTable.GetString(551236)
					If BZ1 <> StringTable.StringTable.GetString(551242) Then
						If Not (ab) Then ReportFormatter.ShowNotice()
						ab = False
						General.LKE(StringTable.StringTable.GetString(551248) & al & StringTable.StringTable.GetString(551316) & W5 & StringTable.StringTable.GetString(551370))
						ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1011), v)
					End If
				Case StringTable.StringTable.GetString(551378)
					If BZ2 = StringTable.StringTable.GetString(551384) Then
						If Not (ab) Then ReportFormatter.ShowNotice()
						ab = False
						General.LKE(StringTable.StringTable.GetString(551390) & Q3 & StringTable.StringTable.GetString(551458) & W5 & StringTable.StringTable.GetString(551512))
						ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1012), v)
					End If
				Case StringTable.StringTable.GetString(551520)
					If CLG0 = StringTable.StringTable.GetString(551526) Then
						If Not (ab) Then ReportFormatter.ShowNotice()
						ab = False
						General.LKE(StringTable.StringTable.GetString(551532) & SM & StringTable.StringTable.GetString(551600) & W5 & StringTable.StringTable.GetString(551654))
						ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1013), v)
					End If
			End Select
		End While
		' Record cells follow the same W7 order as the headings. Here every cell, the first of
		' each record included, is preceded by ShowNotice.
		For Q4 = 1 To ReportHelpers.RecordCount
			w1 = True
			If w1 Then
				SML = 0
				While True
					SML += 1
					W2J = General.GetField(W7, CStr(SML))
					If W2J = "" Then Exit While
					Select Case W2J
						Case StringTable.StringTable.GetString(551662)
							If BZ0 <> StringTable.StringTable.GetString(551668) Then
								ReportFormatter.ShowNotice()
								ReportHelpers.ProcessInputText(General.GetField(ReportHelpers.Records(Q4), "2"), v)
							End If
						Case StringTable.StringTable.GetString(551674)
							If BZ1 <> StringTable.StringTable.GetString(551680) Then
								ReportFormatter.ShowNotice()
								' The second column joins field 3, trimmed, with field 4, adding
								' the separator text only when field 4 is non-empty.
								B1 = General.GetField(ReportHelpers.Records(Q4), "3")
								W8 = Trim(B1)
								B1 = General.GetField(ReportHelpers.Records(Q4), "4")
								If B1 <> "" Then
									W8 = W8 & StringTable.StringTable.GetString(551686) & B1
								End If
								ReportHelpers.ProcessInputText(W8, v)
							End If
						Case StringTable.StringTable.GetString(551692)
							If BZ2 = StringTable.StringTable.GetString(551698) Then
								ReportFormatter.ShowNotice()
								General.LKE(StringTable.StringTable.GetString(551704))
								General.LKE(StringTable.StringTable.GetString(551752))
								General.LKE(StringTable.StringTable.GetString(551880) & SM2 & StringTable.StringTable.GetString(551934))
								' B1 first holds the raw field, so if Format raises an error under
								' On Error Resume Next, the raw text is written. On Error GoTo 0
								' restores normal error handling straight afterwards.
								B1 = General.GetField(ReportHelpers.Records(Q4), "5")
								On Error Resume Next
								B1 = Format(General.GetField(ReportHelpers.Records(Q4), "5"), StringTable.StringTable.GetString(552010))
								On Error GoTo 0
								ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(552022) & B1, v)
							End If
						Case StringTable.StringTable.GetString(552038)
							If CLG0 = StringTable.StringTable.GetString(552044) Then
								ReportFormatter.ShowNotice()
								General.LKE(StringTable.StringTable.GetString(552050))
								General.LKE(StringTable.StringTable.GetString(552098))
								General.LKE(StringTable.StringTable.GetString(552226) & Q3V & StringTable.StringTable.GetString(552280))
								B1 = General.GetField(ReportHelpers.Records(Q4), "6")
								On Error Resume Next
								B1 = Format(General.GetField(ReportHelpers.Records(Q4), "6"), StringTable.StringTable.GetString(552356))
								On Error GoTo 0
								ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(552368) & B1, v)
							End If
					End Select
				End While
			End If
		Next
		' A matching VO writes display name 666 and then, under the W9 test, S2-1 separators. When
		' S2 is 1 or less, the loop runs zero times.
		If VO = StringTable.StringTable.GetString(552384) Then
			ReportFormatter.ShowNotice()
			ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(666), v)
			If W9 <> StringTable.StringTable.GetString(552398) Then
				For Q = 1 To S2 - 1
					ReportFormatter.ShowNotice()
				Next
			End If
		End If
		' Each summary row pads with separators, writes a label, then a separator and a formatted
		' value. For example, with S2 = 4 each padding run makes two extra ShowNotice calls; with
		' S2 of 2 or less there are none.
		If W9 <> StringTable.StringTable.GetString(552404) Then
			ReportFormatter.ShowNotice()
			For Q = 1 To S2 - 2
				ReportFormatter.ShowNotice()
			Next
			General.LKE(StringTable.StringTable.GetString(552410))
			ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1014), v)
			ReportFormatter.ShowNotice()
			General.LKE(StringTable.StringTable.GetString(552436))
			General.LKE(StringTable.StringTable.GetString(552484))
			General.LKE(StringTable.StringTable.GetString(552612) & Q3V & StringTable.StringTable.GetString(552666))
			B1 = ReportHelpers.CeilingValue
			On Error Resume Next
			B1 = Format(ReportHelpers.CeilingValue, StringTable.StringTable.GetString(552742))
			On Error GoTo 0
			ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(552754) & B1, v)
			ReportFormatter.ShowNotice()
			For Q = 1 To S2 - 2
				ReportFormatter.ShowNotice()
			Next
			General.LKE(StringTable.StringTable.GetString(552770))
			ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1015), v)
			ReportFormatter.ShowNotice()
			' When FloorValue equals the table text, display name 1016 is written in place of a
			' formatted value.
			If ReportHelpers.FloorValue = StringTable.StringTable.GetString(552796) Then
				General.LKE(StringTable.StringTable.GetString(552804))
				ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1016), v)
			Else
				General.LKE(StringTable.StringTable.GetString(552830))
				General.LKE(StringTable.StringTable.GetString(552878))
				General.LKE(StringTable.StringTable.GetString(553006) & Q3V & StringTable.StringTable.GetString(553060))
				B1 = ReportHelpers.FloorValue
				On Error Resume Next
				B1 = Format(ReportHelpers.FloorValue, StringTable.StringTable.GetString(553136))
				On Error GoTo 0
				ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(553148) & B1, v)
			End If
			ReportFormatter.ShowNotice()
			For Q = 1 To S2 - 2
				ReportFormatter.ShowNotice()
			Next
			General.LKE(StringTable.StringTable.GetString(553164))
			ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1017), v)
			ReportFormatter.ShowNotice()
			General.LKE(StringTable.StringTable.GetString(553190))
			General.LKE(StringTable.StringTable.GetString(553238))
			General.LKE(StringTable.StringTable.GetString(553366) & Q3V & StringTable.StringTable.GetString(553420))
			B1 = ReportHelpers.WallValue
			On Error Resume Next
			B1 = Format(ReportHelpers.WallValue, StringTable.StringTable.GetString(553496))
			On Error GoTo 0
			ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(553508) & B1, v)
			' Two separator runs come before the last labelled row.
			ReportFormatter.ShowNotice()
			For Q = 1 To S2 - 2
				ReportFormatter.ShowNotice()
			Next
			ReportFormatter.ShowNotice()
			ReportFormatter.ShowNotice()
			For Q = 1 To S2 - 2
				ReportFormatter.ShowNotice()
			Next
			General.LKE(StringTable.StringTable.GetString(553524))
			ReportHelpers.ProcessInputText(MessageBuilder.GetDisplayName(1018), v)
			ReportFormatter.ShowNotice()
			General.LKE(StringTable.StringTable.GetString(553550))
			General.LKE(StringTable.StringTable.GetString(553598))
			General.LKE(StringTable.StringTable.GetString(553726) & Q3V & StringTable.StringTable.GetString(553780))
			B1 = ReportHelpers.WallValue
			On Error Resume Next
			B1 = Format(ReportHelpers.WallValue, StringTable.StringTable.GetString(553856))
			On Error GoTo 0
			ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(553868) & B1, v)
		End If
		' Footer lines are written whatever happened above. The VM line appears only when o(5) is
		' non-empty.
		General.LKE(StringTable.StringTable.GetString(553884))
		General.LKE(StringTable.StringTable.GetString(553920))
		General.LKE(StringTable.StringTable.GetString(553956))
		If VM <> "" Then
			General.LKE(StringTable.StringTable.GetString(554026) & VM & StringTable.StringTable.GetString(554068))
		End If
		General.LKE(StringTable.StringTable.GetString(554088))
		General.LKE(StringTable.StringTable.GetString(554122))
	End Sub
End Module
End Namespace

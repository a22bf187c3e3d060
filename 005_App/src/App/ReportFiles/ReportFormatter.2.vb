' Turns record fields, section names and stored table text into progress lines, sent either to
' General.LKE or to ReportHelpers.ProcessInputText with StaticTables.StatusFlag. ProcessRecord
' holds a surveyor, site and note hierarchy in counters that the caller owns and passes by
' reference, so the caller must keep the same variables between calls for the numbering to stay in
' order. StripMarkers and BracketCharacter rewrite marker characters in text. WriteStatus,
' WriteSection and ShowProgress write fixed lines chosen by the section name.
Imports ZalroRel
Imports LookupTables
Imports AsbestosReportTools

Namespace App.ReportFiles
Partial Module ReportFormatter

	''' <summary>
	''' Writes the fixed "Time sheet" line through General.LKE, whatever the flag holds.
	''' </summary>
	Public Sub WriteBanner(ByRef flag As Boolean)

		Call General.LKE("Time sheet")
	End Sub
	''' <summary>
	''' Chooses the output by fieldName, using two separate sets of cases depending on whether the
	''' section is "Surveyor name".
	''' </summary>
	Public Sub ProcessRecord(ByRef sectionName As String ,ByRef fieldName As String ,ByRef surveyorCount As Integer ,ByRef siteCount As Integer ,ByRef noteCount As Integer )

		Dim s As String
		If sectionName = "Surveyor name" Then
			Select Case fieldName
				Case "Surveyor"
					' A new surveyor starts a new branch, so the site count, the note count and
					' StaticTables.ShortSlotI all go back to zero. Sites and notes are then
					' numbered from 1 again under this surveyor.
					surveyorCount = surveyorCount + 1
					siteCount = 0
					StaticTables.ShortSlotI = 0
					noteCount = 0
					s = "New surveyor"
					Call General.LKE(s)
					' Str puts a leading space before a positive number, and Trim removes it, so
					' surveyor 2 gives "2 New surveyor added ... ".
					s = Trim(Str(surveyorCount)) + " New surveyor added ... "
					Call ReportHelpers.ProcessInputText(s, StaticTables.StatusFlag)
				Case "Site"
					siteCount = siteCount + 1
					noteCount = 0
					s = "New site"
					Call General.LKE(s)
					s = Trim(Str(surveyorCount)) + ". New site " + Trim(Str(siteCount)) + " added ..."
					Call ReportHelpers.ProcessInputText(s, StaticTables.StatusFlag)
				Case "Diary note"
					noteCount = noteCount + 1
					s = "New diary note"
					Call General.LKE(s)
					' Builds a path-style label from the three counters, so surveyor 2, site 3,
					' note 1 gives "2. 3. New diary note 1 added ...".
					s = Trim(Str(surveyorCount)) + ". " + Trim(Str(siteCount)) + ". New diary note " + Trim(Str(noteCount)) + " added ..."
					Call ReportHelpers.ProcessInputText(s, StaticTables.StatusFlag)
				Case "Client"
					s = "*Client"
					Call General.LKE(s)
					s = "    TBC ... "
					Call General.LKE(s)
				Case "C_Name"
					s = "    TBC ... "
					Call General.LKE(s)
				Case "C_Contact name"
					s = "    TBC ... "
					Call General.LKE(s)
				Case "C_Address"
					s = "    TBC ... "
					Call General.LKE(s)
				Case "S_Site name"
					s = "    TBC ... "
					Call General.LKE(s)
					s = "    TBC ... "
					Call General.LKE(s)
					s = "    TBC ... "
					Call General.LKE(s)
				Case "S_Contact name"
					s = "    TBC ... "
					Call General.LKE(s)
					s = "    TBC ... "
					Call General.LKE(s)
				Case "S_Hazards & Control measures"
					s = "    TBC ... "
					Call General.LKE(s)
					s = "    TBC ... "
					Call General.LKE(s)
				Case "S_Diary notes 1"
					s = "    TBC ... "
					Call General.LKE(s)
					s = "    TBC ... "
					Call General.LKE(s)
					s = "    TBC ... "
					Call General.LKE(s)
				' Field names this branch does not know are written as "!". The other branch uses
				' "!!", so the output shows which branch missed the field.
				Case Else
					s = "!"
					Call General.LKE(s)
			End Select
		Else
			Select Case fieldName
				Case "SiteInf_Surveyor"
					s = "    TBC ... "
					Call General.LKE(s)
				Case "SiteInf_Site name"
					s = "    TBC ... "
					Call General.LKE(s)
				Case "SiteInf_Air movers"
					s = "    TBC ... "
					Call General.LKE(s)
				Case "SiteInf_Dehumidifiers"
					s = "    TBC ... "
					Call General.LKE(s)
					s = "    TBC ... "
					Call General.LKE(s)
				Case "SiteInf_Vacuum"
					s = "    TBC ... "
					Call General.LKE(s)
				Case "SiteInf_Technician 1"
					s = "    TBC ... "
					Call General.LKE(s)
				Case "SiteInf_Technician 2"
					s = "    TBC ... "
					Call General.LKE(s)
				Case "SiteInf_Technician 3"
					s = "    TBC ... "
					Call General.LKE(s)
					s = "    TBC ... "
					Call General.LKE(s)
					s = "    TBC ... "
					Call General.LKE(s)
				Case "SiteInf_Hours on job 1"
					s = "    TBC ... "
					Call General.LKE(s)
					s = "    TBC ... "
					Call General.LKE(s)
				Case "SiteInf_Hours on job 2"
					s = "    TBC ... "
					Call General.LKE(s)
					s = "    TBC ... "
					Call General.LKE(s)
				Case Else
					s = "!!"
					Call General.LKE(s)
			End Select
		End If

	End Sub
	''' <summary>
	''' Writes "After2" for the "General info" section and "!!!" for any other section.
	''' </summary>
	Public Sub WriteStatus(ByRef sectionName As String ,ByRef flag As Boolean)

		Dim s As String
		If sectionName = "General info" Then
			s = "After2"
			Call General.LKE(s)
		Else
			s = "!!!"
			Call General.LKE(s)
		End If

	End Sub
	''' <summary>
	''' Reads the entry of StaticTables.TextSlotsBW that sits one past TextSlotsBU(index), then
	''' rewrites its markers in two passes.
	''' </summary>
	Public Sub StripMarkers(ByRef index As Integer)

		Dim pos As Integer
		Dim s As String
		Dim title As String
		s = StaticTables.TextSlotsBW(StaticTables.TextSlotsBU(index) + 1)
		If s <> "" Then
			' Replaces each "<<" with ">>". Each pass rebuilds s from the text before the match
			' and the text after it, and the loop repeats until no "<<" is left.
			Do
				pos = InStr(1, s, "<<", CompareMethod.Binary)
				If pos < 1 Then Exit Do
				Dim part As String = ""
				If pos > 1 Then part = part + Left(s, pos - 1)
				part = part + ">>"
				' When "<<" sits at the very end, nothing follows it, so nothing is appended after
				' ">>".
				If pos < Len(s) - 1 Then part = part + Mid(s, pos + 2)
				s = part
			Loop
			' Mid from pos+1 keeps the "<", so each "><" becomes " <". For example, "a<<b><c"
			' becomes "a>>b><c" after the first pass and "a>>b <c" after this one.
			Do
				pos = InStr(1, s, "><", CompareMethod.Binary)
				If pos < 1 Then Exit Do
				Dim part As String = ""
				If pos > 1 Then part = part + Left(s, pos - 1)
				part = part + " "
				If pos < Len(s) Then part = part + Mid(s, pos + 1)
				s = part
			Loop
		End If
		' An empty entry skips both passes and is still sent, followed by the fixed title line.
		Call ReportHelpers.ProcessInputText(s, StaticTables.StatusFlag)
		title = "Table titles - "
		Call ReportHelpers.ProcessInputText(title, StaticTables.StatusFlag)

	End Sub
	''' <summary>
	''' Wraps each occurrence of mark in square brackets and returns the result through text.
	''' </summary>
	Public Sub BracketCharacter(ByRef text As String ,ByRef mark As String )

		Dim pos As Short
		Dim result As String
		' When mark is not found, text is left exactly as it was, without trimming.
		pos = InStr(Trim(text), mark, CompareMethod.Binary)
		If pos > 0 Then
			result = ""
			' Compares one character at a time, so " a-b " with mark "-" gives "a[-]b". A mark
			' longer than one character never matches here, so the result is just the trimmed
			' text.
			For pos = 1 To Len(Trim(text))
				If Mid(Trim(text), pos, 1) = mark Then
					result = result + "[" + mark + "]"
				Else
					result = result + Mid(Trim(text), pos, 1)
				End If
			Next pos
			text = Trim(result)
		End If

	End Sub
	''' <summary>
	''' For sections other than "General info", writes the field value, or a placeholder if the
	''' value is blank, between "Before check" and "After check".
	''' </summary>
	Public Sub WriteSection(ByRef sectionName As String ,ByRef fieldValue As String )

		Dim s As String
		If sectionName <> "General info" Then
			s = "Write data row after ;-)"
			Call General.LKE(s)
			s = "Before check"
			Call ReportHelpers.ProcessInputText(s, StaticTables.StatusFlag)
			If Trim(fieldValue) <> "" Then
				s = Trim(fieldValue) + " TBC (txt) ..."
				Call ReportHelpers.ProcessInputText(s, StaticTables.StatusFlag)
			Else
				s = "TBC (txt) ..."
				Call ReportHelpers.ProcessInputText(s, StaticTables.StatusFlag)
			End If
			s = "After check"
			Call ReportHelpers.ProcessInputText(s, StaticTables.StatusFlag)
		End If
		' The line about the data table entry is written for every section, including "General
		' info".
		s = "Default value - data table entry"
		Call General.LKE(s)

	End Sub
	Public Sub ShowProgress()

		Dim s As String
		s = "Add rows after"
		Call General.LKE(s)
		' Application.DoEvents lets the form handle pending messages between the two writes, so
		' the display can refresh during a long run.
		Application.DoEvents()
		s = "Add rows after tr"
		Call General.LKE(s)
		Application.DoEvents()

	End Sub

End Module
End Namespace

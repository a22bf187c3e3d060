' Prepares a timestamped work folder and walks the selected items, copying each item's CSV into it
' under a numbered name. For each item it finds the matching rapport files in that folder and
' hands them on one by one, sending sequencing, alias and position commands through
' ReportHelpers.ProcessInputText and LKE. Settings come from the Rapport section of the ini file,
' and bgSer carries the caller's options by fixed index. The work folder is emptied and removed at
' the end, and the current directory is restored. A closing command follows that depends on
' whether any file was handed on.
Imports ZalroRel
Imports ZalroRel.General
Imports AsbestosReportTools
Imports LookupTables
Imports ReportDiagnostics
Imports App.IniFile
Imports App.Folders

Namespace App.ReportFiles
Partial Module ReportFormatter


'RAPPORT FUNCTIES
	Public Sub ProcessReportFiles(ByRef lPatSel As Short, ByRef lamia() As String, ByRef bgSer() As String)
		' Only the Fout0_Tip handler sets this, to 1, so it marks a failed switch to the work
		' folder's drive.
		Dim lFout As Integer
		Dim bBestaat As Boolean
		Dim intControle As Double
		Dim ndx As Integer
		Dim lPatAantal As Short
		' Counts report files handed on across all items, not per item; it picks the first or
		' later command and the closing command.
		lPatAantal = 0
		Dim lPatAantalMaal As Short
		Dim lengteFmat As Short
		Dim lPas As Integer
		Dim lPasFile As Integer
		Dim gsRegel, gsOudPad, gsFileName, gs_Type_Idr As String
		Dim lamiafile() As String
		Dim sFileNaam, gsLengte, sString, gsZoek, sPath As String
		Dim lVeld As Integer
		Dim clsDebug As String

		If ReportHelpers.IsProcessing Then
			clsDebug = ""
			DiagnosticLog.WriteLogEntry(clsDebug)
			clsDebug = "Start public_Sub ProcessReportFiles"
			DiagnosticLog.WriteLogEntry(clsDebug)
			clsDebug = "lPatSel=" & CStr(lPatSel)
			DiagnosticLog.WriteLogEntry(clsDebug)
			clsDebug = "bgSer(8)=" & bgSer(8)
			DiagnosticLog.WriteLogEntry(clsDebug)
			clsDebug = "bgSer(9)=" & bgSer(9)
			DiagnosticLog.WriteLogEntry(clsDebug)
			clsDebug = "bgSer(10)=" & bgSer(10)
			DiagnosticLog.WriteLogEntry(clsDebug)
		End If

		Dim gsString2, gsString As String
		' With no selection nothing is prepared; lPatAantal stays 0, so only the bgSer(5) closing
		' branch can run.
		If lPatSel > 0 Then
			If bgSer(8) <> "" Or bgSer(9) <> "" Then
				bBestaat = True
				' -1 is the failure sentinel, so a value that is literally "-1" is also rejected.
				' An empty entry fails conversion, so one filled and one empty entry clears both.
				intControle = -1
				On Error Resume Next
				intControle = CType(bgSer(8), Double)
				On Error GoTo 0
				If intControle = -1 Then
					bBestaat = False
				End If
				intControle = -1
				On Error Resume Next
				intControle = CType(bgSer(9), Double)
				On Error GoTo 0
				If intControle = -1 Then
					bBestaat = False
				End If
				If Not bBestaat Then
					bgSer(8) = ""
					bgSer(9) = ""
				End If
			End If
			' When bgSer(10) is set, bgSer(11) to bgSer(13) must be numeric as well; one failure
			' clears all four, which later selects the two-value position command or none.
			If bgSer(10) <> "" Then
				bBestaat = True
				intControle = -1
				On Error Resume Next
				intControle = CType(bgSer(10), Double)
				On Error GoTo 0
				If intControle = -1 Then
					bBestaat = False
				End If
				intControle = -1
				On Error Resume Next
				intControle = CType(bgSer(11), Double)
				On Error GoTo 0
				If intControle = -1 Then
					bBestaat = False
				End If
				intControle = -1
				On Error Resume Next
				intControle = CType(bgSer(12), Double)
				On Error GoTo 0
				If intControle = -1 Then
					bBestaat = False
				End If
				intControle = -1
				On Error Resume Next
				intControle = CType(bgSer(13), Double)
				On Error GoTo 0
				If intControle = -1 Then
					bBestaat = False
				End If
				If Not bBestaat Then
					bgSer(10) = ""
					bgSer(11) = ""
					bgSer(12) = ""
					bgSer(13) = ""
				End If
			End If
			' Uitvoerpad names the output root; when it is empty, ReportHelpers.DefaultOutputPath
			' is used instead.
			IniFileAccess.SetFilePath(ProperPath(FolderPaths.ConfigDir) & FolderPaths.SettingsFileName)
			clsDebug = "Rapport"
			gsString2 = "Uitvoerpad"
			gsString = ""
			sString = IniFileAccess.ReadValueChecked(clsDebug, gsString2, gsString)

			If sString <> "" Then
				' Each run gets its own subfolder named to the second, with a literal U between
				' hour and minutes. The trailing backslash lets file names be appended directly.
				sPath = ProperPath(sString) & Format(Now, "yyyy-MM-dd HH\Uhmmss") & "\"
			Else
				sPath = ProperPath(ReportHelpers.DefaultOutputPath) & Format(Now, "yyyy-MM-dd HH\Uhmmss") & "\"
			End If
			If ReportHelpers.IsProcessing Then
				gsString = "pad = " & sPath
				DiagnosticLog.WriteLogEntry(gsString)
			End If

			gsString = "Rapport"
			gsString2 = "TypeIdr"
			clsDebug = ""
			' TypeIdr picks the formaat value in each record, and "csv-oslo" also switches the
			' search from xml to pdf files.
			gs_Type_Idr = IniFileAccess.ReadValueChecked(gsString, gsString2, clsDebug)
			' The work folder is created here. When it cannot be created, no item is processed.
			On Error Resume Next
			MkDir(sPath)
			On Error GoTo 0
			If ReportHelpers.SystemHelper.ExistsDirectory(sPath) Then
				If ReportHelpers.IsProcessing Then
					gsString = "pad bestaat"
					DiagnosticLog.WriteLogEntry(gsString)
				End If
				' gsFileName is the copy of StaticTables.TextValueHM inside the work folder; the
				' item loop runs only if that copy exists.
				gsFileName = sPath & ReportHelpers.SystemHelper.GetParentPath(StaticTables.TextValueHM, True)
				If ReportHelpers.IsProcessing Then
					gsString = "doel = " & gsFileName
					DiagnosticLog.WriteLogEntry(gsString)
				End If
				On Error Resume Next
				If ReportHelpers.SystemHelper.FileExists(StaticTables.TextValueHM) Then
					FileCopy(StaticTables.TextValueHM, gsFileName)
				End If
				' Both CSV files are taken from the folder of TextValueHM when present; missing
				' ones are skipped without notice.
				If ReportHelpers.SystemHelper.FileExists(ReportHelpers.SystemHelper.StripLastSegment(StaticTables.TextValueHM) & "VariabelePatient.csv") Then
					FileCopy(ReportHelpers.SystemHelper.StripLastSegment(StaticTables.TextValueHM) & "VariabelePatient.csv", sPath & "VariabelePatient.csv")
				End If
				If ReportHelpers.SystemHelper.FileExists(ReportHelpers.SystemHelper.StripLastSegment(StaticTables.TextValueHM) & "VariabeleOnderzoek.csv") Then
					FileCopy(ReportHelpers.SystemHelper.StripLastSegment(StaticTables.TextValueHM) & "VariabeleOnderzoek.csv", sPath & "VariabeleOnderzoek.csv")
				End If
				On Error GoTo 0
				If ReportHelpers.SystemHelper.FileExists(gsFileName) Then
					If ReportHelpers.IsProcessing Then
						gsString = "filecopy"
						DiagnosticLog.WriteLogEntry(gsString)
					End If
					' The current directory is saved so it can be restored once the work folder is
					' removed.
					gsOudPad = CurDir()
					lFout = 0
					On Error GoTo Fout0_Tip
					' Only drive-letter paths switch drive; a failure jumps to Fout0_Tip, which
					' sets lFout and resumes here.
					If Mid(sPath, 2, 1) = ":" Then ChDrive(UCase(Left(sPath, 1)) & ":")
					On Error GoTo 0
					If lFout = 1 Then
						sString = "Station van de werkmap is niet bereikbaar"
						' The message is added only once, compared case-insensitively. It goes in
						' front, with earlier messages kept after a line break.
						If InStr(LCase(STARTRAP.gsMsgGenereer), LCase(sString)) = 0 Then
							sString = sString & ": " & sPath
							If STARTRAP.gsMsgGenereer <> "" Then
								STARTRAP.gsMsgGenereer = vbCrLf & STARTRAP.gsMsgGenereer
							End If
							STARTRAP.gsMsgGenereer = sString & STARTRAP.gsMsgGenereer
						End If
						If ReportHelpers.IsProcessing Then
							gsString = "werkmap verwijderen"
							DiagnosticLog.WriteLogEntry(gsString)
						End If
						On Error Resume Next
						' The half-made work folder is emptied and removed. Exit Sub here also
						' skips the closing bgSer(5) or einde command.
						gsZoek = Dir(sPath & "*.*", vbNormal)
						Do While gsZoek <> ""
							Kill(sPath & gsZoek)
							gsZoek = Dir()
						Loop
						RmDir(sPath)
						On Error GoTo 0
						If ReportHelpers.IsProcessing Then
							gsString = "Einde function ProcessReportFiles"
							DiagnosticLog.WriteLogEntry(gsString)
						End If
						gsString = ""
						DiagnosticLog.WriteLogEntry(gsString)
						Exit Sub
					End If

					ChDir(sPath)
					If ReportHelpers.IsProcessing Then
						gsString = "lengte " & bgSer(6)
						DiagnosticLog.WriteLogEntry(gsString)
					End If
					' Length rule: "800" gives 800. "20" falls outside 50 to 1200, and "abc" keeps
					' the -1 sentinel, so both give 300.
					gsLengte = "300"
					If bgSer(6) <> "" Then
						lengteFmat = -1
						On Error Resume Next
						lengteFmat = CType(bgSer(6), Short)
						On Error GoTo 0
						If lengteFmat < 50 Or lengteFmat > 1200 Then
							lengteFmat = 300
						End If
						gsLengte = CStr(lengteFmat)
					End If
					If ReportHelpers.IsProcessing Then
						gsString = "aantal doos = " & CStr(lPatSel)
						DiagnosticLog.WriteLogEntry(gsString)
					End If
					' lamia is read from index 1 to lPatSel; index 0 is never used.
					For lPas = 1 To lPatSel
						If ReportHelpers.IsProcessing Then
							gsString = "naamnr = " & CStr(lPas) & "   , " & lamia(lPas)
							DiagnosticLog.WriteLogEntry(gsString)
						End If
						sFileNaam = lamia(lPas)

						If ReportHelpers.IsProcessing Then
							gsString = "out= " & sFileNaam
							DiagnosticLog.WriteLogEntry(gsString)
						End If
						' Fallback name: for "abc def.ghi]" the text after the last dot is "ghi]",
						' trimming the last character gives "ghi", and the text before the last
						' space adds "abc", giving "ghiabc". Errors, such as no space, leave
						' whatever part was built.
						If Not ReportHelpers.SystemHelper.FileExists(sFileNaam) Then
							If ReportHelpers.IsProcessing Then
								gsString = "experiment uit naamnrlijst"
								DiagnosticLog.WriteLogEntry(gsString)
							End If
							sFileNaam = ""
							On Error Resume Next
							sFileNaam = Trim(Mid(lamia(lPas), InStrRev(lamia(lPas), ".", -1) + 1))
							sFileNaam = Left(sFileNaam, Len(sFileNaam) - 1)
							sFileNaam &= Trim(Left(lamia(lPas), InStrRev(lamia(lPas), " ", -1) - 1))
							On Error GoTo 0
						End If

						If ReportHelpers.IsProcessing Then
							gsString = "out= " & sFileNaam
							DiagnosticLog.WriteLogEntry(gsString)
						End If
						If ReportHelpers.SystemHelper.FileExists(sFileNaam) Then
							If ReportHelpers.IsProcessing Then
								gsString = "exist file " & sFileNaam
								DiagnosticLog.WriteLogEntry(gsString)
							End If
							On Error Resume Next
							' The copy is numbered by position, so item 3 becomes "3.csv" in the
							' work folder.
							FileCopy(sFileNaam, sPath & CStr(lPas) & ".csv")
							On Error GoTo 0
							If ReportHelpers.SystemHelper.FileExists(sPath & CStr(lPas) & ".csv") Then
								If ReportHelpers.IsProcessing Then
									gsString = "kopie gelukt " & sPath & CStr(lPas) & ".csv"
									DiagnosticLog.WriteLogEntry(gsString)
								End If
								If ReportHelpers.IsProcessing Then
									gsString = "idr= " & gs_Type_Idr
									DiagnosticLog.WriteLogEntry(gsString)
								End If
								If gs_Type_Idr = "csv-documentum" Then
									' For item 3 with TypeIdr "csv" and length 300, the record
									' becomes "<name>,formaat=csv;lengte=300;volgnr=0003;3.csv",
									' where <name> comes from GetParentPath on TextValueHM.
									gsRegel = "formaat=documentum;lengte=" & gsLengte & ";"
								ElseIf gs_Type_Idr = "csv-oslo" Then
									gsRegel = "formaat=oslo;lengte=" & gsLengte & ";"
								ElseIf gs_Type_Idr = "csv" Then
									gsRegel = "formaat=csv;lengte=" & gsLengte & ";"
								Else
									gsRegel = "formaat=standaard;lengte=" & gsLengte & ";"
								End If
								If gs_Type_Idr = "csv-oslo" Then
									gsRegel = gsRegel & "volgnr=" & Format(lPas, "0000") & ".labo-oslo;"
								Else
									gsRegel = gsRegel & "volgnr=" & Format(lPas, "0000") & ";"
								End If
								gsRegel = gsRegel & CStr(lPas) & ".csv"
								gsRegel = ReportHelpers.SystemHelper.GetParentPath(StaticTables.TextValueHM, True) & "," & gsRegel
								If ReportHelpers.IsProcessing Then
									gsString = "regel = " & gsRegel
									DiagnosticLog.WriteLogEntry(gsString)
								End If
								gsString = Trim(gsRegel)
								' The trimmed record is passed to FolderPaths.ParseRecord, and the
								' field result is kept in lVeld.
								lVeld = FolderPaths.ParseRecord(gsString)
								If ReportHelpers.IsProcessing Then
									gsString = "tel"
									DiagnosticLog.WriteLogEntry(gsString)
								End If
								lPatAantalMaal = 0
								ReDim lamiafile(lPatAantalMaal)

								If gs_Type_Idr = "csv-oslo" Then
									' Item 3 searches "rapport-0003*.pdf" or "rapport-0003*.xml".
									' No match leaves the count at 0, so the item hands nothing
									' on.
									gsZoek = Dir(sPath & "rapport-" & Format(lPas, "0000") & "*.pdf", vbNormal)
								Else
									gsZoek = Dir(sPath & "rapport-" & Format(lPas, "0000") & "*.xml", vbNormal)
								End If
								' Slot 0 stays Nothing. Array.Sort places Nothing before every
								' string, so the found names end up sorted in slots 1 to
								' CodeCount.
								ReDim StaticTables.TextSlotsEA(0)
								StaticTables.CodeCount = 0
								Do While gsZoek <> ""
									StaticTables.CodeCount = StaticTables.CodeCount + 1
									ReDim Preserve StaticTables.TextSlotsEA(StaticTables.CodeCount)
									StaticTables.TextSlotsEA(StaticTables.CodeCount) = gsZoek
									gsZoek = Dir()
								Loop

								If StaticTables.CodeCount > 0 Then
									On Error Resume Next
									Array.Sort(StaticTables.TextSlotsEA)
									On Error GoTo 0
									' The sorted names are copied 1-based into lamiafile, which
									' the hand-on loop reads.
									lPatAantalMaal = CShort(StaticTables.CodeCount)
									ReDim lamiafile(lPatAantalMaal)
									For ndx = 1 To lPatAantalMaal
										lamiafile(ndx) = StaticTables.TextSlotsEA(ndx)
									Next ndx
								End If
								If ReportHelpers.IsProcessing Then
									gsString = "max = " & CStr(lPatAantalMaal)
									DiagnosticLog.WriteLogEntry(gsString)
								End If

								If lPatAantalMaal > 0 Then
									For lPasFile = 1 To lPatAantalMaal
										sString = sPath & lamiafile(lPasFile)
										If ReportHelpers.IsProcessing Then
											gsString = "filer " & sString
											DiagnosticLog.WriteLogEntry(gsString)
										End If
										' A listed name is handed on only if the file still
										' exists; lPatAantal then grows across all items.
										If ReportHelpers.SystemHelper.FileExists(sString) Then
											lPatAantal = lPatAantal + 1
											' The first file overall sends "eerste" only when
											' bgSer(2) is "word", otherwise nothing. Later files
											' send "word" when bgSer(4) is "word", else
											' "volgende".
											If bgSer(2) = "word" And lPatAantal = 1 Then
												gsString = "eerste"
												ReportHelpers.ProcessInputText(gsString, StaticTables.ProcessOpened)
											ElseIf bgSer(4) = "word" And lPatAantal > 1 Then
												gsString = "word"
												ReportHelpers.ProcessInputText(gsString, StaticTables.ProcessOpened)
											ElseIf lPatAantal > 1 Then
												gsString = "volgende"
												ReportHelpers.ProcessInputText(gsString, StaticTables.ProcessOpened)
											End If
											If ReportHelpers.CopyOutputEnabled Then
												On Error Resume Next
												' The previous file at the target is deleted first,
												' ignoring errors when none exists; the FileCopy
												' after it has no error guard, so a failure raises.
												Kill(FolderPaths.CommonAppDataPath)
												On Error GoTo 0
												FileCopy(sString, FolderPaths.CommonAppDataPath)
												' DoEvents lets the application process pending
												' window messages before the LKE message is sent.
												System.Windows.Forms.Application.DoEvents()
												gsString = "XML-bestand klaargezet voor verwerking"
												LKE(gsString)
											Else
												gsString = "xmlcopy= " & Trim(sString) & " (niet gestart)"
												LKE(gsString)
											End If
											' A bgSer(7) of "TRUE" alone also enters this block; a
											' position command is sent only for filled fields.
											If bgSer(7) = "TRUE" Or (bgSer(8) <> "" And bgSer(9) <> "") Then
												gsString = "Alias"
												LKE(gsString)
												If bgSer(7) = "TRUE" Then
													gsString = "UpdateAliasWanneerGeparallelliseerd"
													LKE(gsString)
												End If
												' testhoe sends bgSer(9) before bgSer(8).
												' apartePositiesVast sends the four validated values
												' first, then bgSer(9) and bgSer(8).
												If bgSer(8) <> "" And bgSer(9) <> "" And bgSer(10) = "" Then
													gsString = "testhoe " & bgSer(9) & " / " & bgSer(8) & ";"
													LKE(gsString)
												ElseIf bgSer(10) <> "" Then
													gsString = "apartePositiesVast " & bgSer(10) & "/" & bgSer(11) & "/" & bgSer(12) & "/" & bgSer(13) & "/" & bgSer(9) & "/" & bgSer(8) & ";"
													LKE(gsString)
												End If
												' A 500 ms pause comes before StartWord is sent for
												' each file.
												ReportHelpers.Sleep(500)
												gsString = "StartWord"
												LKE(gsString)
											End If
										End If
									Next
								End If

								If ReportHelpers.IsProcessing Then
									gsString = "einde kopie pas"
									DiagnosticLog.WriteLogEntry(gsString)
								End If
							Else
								If ReportHelpers.IsProcessing Then
									gsString = "niet gekopieerd "
									gsString = gsString & sPath & CStr(lPas) & ".csv"
									DiagnosticLog.WriteLogEntry(gsString)
								End If
							End If
						Else
							If ReportHelpers.IsProcessing Then
								gsString = "not exists " & sFileNaam
								DiagnosticLog.WriteLogEntry(gsString)
							End If
						End If
					Next
					'Back to old Path, and remove working directory
					If ReportHelpers.IsProcessing Then
						gsString = "terug"
						DiagnosticLog.WriteLogEntry(gsString)
					End If
					' Errors are ignored here, so a saved path without a drive letter, such as a
					' network path, just leaves the directory unchanged.
					On Error Resume Next
					ChDrive(UCase(Left(gsOudPad, 1)) & ":")
					ChDir(gsOudPad)
					On Error GoTo 0
					If ReportHelpers.IsProcessing Then
						gsString = "erase"
						DiagnosticLog.WriteLogEntry(gsString)
					End If
					On Error Resume Next
					' All files in the folder are deleted first, so RmDir can remove the
					' empty work folder.
					gsZoek = Dir(sPath & "*.*", vbNormal)
					Do While gsZoek <> ""
						Kill(sPath & gsZoek)
						gsZoek = Dir()
					Loop
					RmDir(sPath)
					On Error GoTo 0
				Else
					If ReportHelpers.IsProcessing Then
						gsString = "nie kopie pas"
						DiagnosticLog.WriteLogEntry(gsString)
					End If
				End If
			Else
				If ReportHelpers.IsProcessing Then
					gsString = "die gaan nie"
					DiagnosticLog.WriteLogEntry(gsString)
				End If
			End If
		End If

		' If no file was handed on, bgSer(5) is sent with a trailing ";" when set. Otherwise
		' "einde" is sent only when bgSer(3) is "xml".
		If lPatAantal = 0 Then
			If bgSer(5) <> "" Then
				gsString = bgSer(5) & ";"
				ReportHelpers.ProcessInputText(gsString, StaticTables.ProcessOpened)
			End If
		Else
			If lPatAantal > 0 And bgSer(3) = "xml" Then
				gsString = "einde"
				ReportHelpers.ProcessInputText(gsString, StaticTables.ProcessOpened)
			End If
		End If
		If ReportHelpers.IsProcessing Then
			gsString = "Einde function"
			DiagnosticLog.WriteLogEntry(gsString)
		End If
		gsString = ""
		DiagnosticLog.WriteLogEntry(gsString)

		Exit Sub

' Reached only from the ChDrive step; Resume Next continues with the statement after the one that
' failed.
Fout0_Tip:
		lFout = 1
		Resume Next

	End Sub


End Module
End Namespace

' Builds chart and graph title text for a report and passes it on through LKE and
' ProcessInputText. ProcessEntry picks a chart name from the sample volume unit and the mode of
' the matched particle code. For qualifying report levels it writes a numbered chart block around
' a title from ResolveCodeEntry and advances the caller's graph counter. ParseRecords groups
' ProfileRowsA rows by type name, or reads labels from an INI section when there are no rows, then
' joins them in one of three styles chosen by strPicData(2). It switches the shared INI file path
' for that lookup and restores it afterwards.
Namespace AsbestosReport
	Partial Module ReportBuilder

		''' <summary>
		''' intGraphCount is the caller's running counter and rises only when a chart block is
		''' written, so repeated calls number the charts one after another.
		''' </summary>
		Public Sub ProcessEntry(ByRef udtParticles As Short, ByRef strSampleVolUnit As String, ByRef strRptLevel As String, ByRef intGraphCount As Short)
			Dim strChartName As String
			Dim strChartRef As String
			Dim j As Short
			Dim k As Short
			Dim strSamplePath As String
			Dim strAreaSampleNo As String
			Dim strGraphName As String
			Dim strText As String
			Dim blnReturn As Boolean
			Dim blnOption As Boolean

			'Initialise variables
			strAreaSampleNo = ""
			strChartName = ""

			'Create name of chart from sample type
			If strSampleVolUnit = StringTable.StringTable.GetString(547908) Or strSampleVolUnit = StringTable.StringTable.GetString(547914) Then
				strChartName = StringTable.StringTable.GetString(547920)

				' k and j start at zero; the Modes lookup that follows uses whatever values they
				' hold after this call.
				strSamplePath = ReportGeneration.ReportBuilder.FindMatchingCode(udtParticles, k, j)
				If Not AsbestosReportTools.ReportHelpers.Modes(k, j) = StringTable.StringTable.GetString(547926) Then
					strChartName = StringTable.StringTable.GetString(547932)
				Else
					' A match here clears the chart name, which suppresses both the message lines
					' below and the whole chart block.
					If strSampleVolUnit = StringTable.StringTable.GetString(547938) Then
						strChartName = ""
					Else
						strChartName = StringTable.StringTable.GetString(547944)
					End If
				End If

				' Only these three chart names write a message line; any other non-empty name goes
				' on to the chart block without one.
				If strChartName = StringTable.StringTable.GetString(547950) Then
					strText = StringTable.StringTable.GetString(547956)
					ZalroRel.General.LKE(strText)
				ElseIf strChartName = StringTable.StringTable.GetString(548056) Then
					strText = StringTable.StringTable.GetString(548062)
					ZalroRel.General.LKE(strText)
				ElseIf strChartName = StringTable.StringTable.GetString(548166) Then
					strText = StringTable.StringTable.GetString(548172)
					ZalroRel.General.LKE(strText)
				End If
			End If

			' The parentheses make either report level qualify, but only when a chart name was set
			' above.
			If (strRptLevel = StringTable.StringTable.GetString(548286) Or strRptLevel = StringTable.StringTable.GetString(548292)) And strChartName <> "" Then
				blnOption = False
				strGraphName = ""
				' The code lookup is repeated because the first block only runs for the two units,
				' so k and j are set afresh here.
				strSamplePath = ReportGeneration.ReportBuilder.FindMatchingCode(udtParticles, k, j)

				' An empty path means no matching code; blnOption stays False and nothing is
				' written.
				If strSamplePath <> "" Then
					blnReturn = True
					strText = ""

					'If label is not empty
					If Trim(ResolveCodeEntry(k, j, strAreaSampleNo, blnReturn, strText)) <> "" Then
						If AsbestosReportTools.ReportHelpers.Modes(k, j) = StringTable.StringTable.GetString(548298) Then
							blnOption = True
							blnReturn = True
							strText = ""

							' The same call is made again once the mode matches, and its trimmed
							' result becomes the graph title.
							strGraphName = Trim(ResolveCodeEntry(k, j, strAreaSampleNo, blnReturn, strText))
						End If
					End If
				End If

				If blnOption Then
					' The counter is raised before the reference is built, so a caller starting at
					' 0 gets suffix 1; starting at 2 gives 3 and a reference ending in "3".
					intGraphCount = intGraphCount + 1
					strChartRef = StringTable.StringTable.GetString(548304) & CStr(intGraphCount)

					' The opening and closing lines share strChartRef, so they bracket the title
					' text written between them.
					strText = StringTable.StringTable.GetString(548312) & strChartRef & StringTable.StringTable.GetString(548362)
					ZalroRel.General.LKE(strText)

					strText = StringTable.StringTable.GetString(548408)
					ZalroRel.General.LKE(strText)

					strText = strGraphName & App.Dialogs.MessageBuilder.GetDisplayName(490)
					AsbestosReportTools.ReportHelpers.ProcessInputText(strText, LookupTables.StaticTables.PictureOption)
					' The pause length is taken from FloatTable(22) and runs before the closing
					' line is written.
					ReportDiagnostics.DiagnosticLog.WaitSeconds(LookupTables.StaticTables.FloatTable(22))

					strText = StringTable.StringTable.GetString(548508) & strChartRef & StringTable.StringTable.GetString(548554)
					ZalroRel.General.LKE(strText)
				End If
			End If
		End Sub

		''' <summary>
		''' strPicData(3) is always read, strPicData(2) when any label exists, and strPicData(4) and
		''' (5) only when the profile table gives no types.
		''' </summary>
		Public Sub ParseRecords(ByRef strPicData() As String, ByRef blnTitlesSizes As Boolean)
			Dim blnReturn As Boolean
			Dim blnItem As Boolean
			Dim i As Short
			Dim j As Short
			Dim k As Short
			Dim cntType As Short
			Dim strGraphName As String
			Dim strFilename As String
			Dim strSamplePath As String
			Dim strSampleNo As String
			Dim strLabel() As String
			Dim strLabel_Na9() As String
			Dim strLabel_Na10() As String
			Dim strLabel_Na91() As String
			Dim strLabel_Na92() As String
			Dim strText As String
			Dim intPos As Short
			Dim varText As String

			'Initialise variables
			strGraphName = ""

			cntType = 0
			' Five parallel arrays share one index; slot 0 is allocated but never filled, and
			' cntType counts the filled slots from 1 upward.
			ReDim strLabel(cntType)
			ReDim strLabel_Na10(cntType)
			ReDim strLabel_Na9(cntType)
			ReDim strLabel_Na91(cntType)
			ReDim strLabel_Na92(cntType)

			' If ShortSlotAO is below 1 the loop does not run and the INI fallback below is used.
			For j = 1 To LookupTables.StaticTables.ShortSlotAO
				'Consider this entry
				blnItem = True

				'Check if the type matches any already counted
				For k = 1 To cntType
					' The type match ignores case and outer spaces. The first row of a type
					' supplies its values, and later rows only fill fields that are still blank.
					' Rows ("A", Caption "", Detail1 "x") then ("a ", "Cap", "y") give one entry
					' with Caption "Cap" and Detail1 "x".
					If Trim(LCase(strLabel(k))) = Trim(LCase(LookupTables.StaticTables.ProfileRowsA(j).TypeName)) Then
						'If it does
						If Trim(strLabel_Na10(k)) = "" Then
							strLabel_Na10(k) = Trim(LookupTables.StaticTables.ProfileRowsA(j).Caption)
						End If

						If Trim(strLabel_Na9(k)) = "" Then
							strLabel_Na9(k) = Trim(LookupTables.StaticTables.ProfileRowsA(j).Detail1)
						End If

						If Trim(strLabel_Na91(k)) = "" Then
							strLabel_Na91(k) = Trim(LookupTables.StaticTables.ProfileRowsA(j).Detail2)
						End If

						If Trim(strLabel_Na92(k)) = "" Then
							strLabel_Na92(k) = Trim(LookupTables.StaticTables.ProfileRowsA(j).Detail3)
						End If

						blnItem = False
						Exit For
					End If
				Next k

				'Else add new type to list
				If blnItem Then
					' A new type gets the next slot; Preserve keeps the entries gathered so far.
					cntType = cntType + 1
					ReDim Preserve strLabel(cntType)
					ReDim Preserve strLabel_Na10(cntType)
					ReDim Preserve strLabel_Na9(cntType)
					ReDim Preserve strLabel_Na91(cntType)
					ReDim Preserve strLabel_Na92(cntType)

					strLabel(cntType) = LookupTables.StaticTables.ProfileRowsA(j).TypeName
					strLabel_Na10(cntType) = LookupTables.StaticTables.ProfileRowsA(j).Caption
					strLabel_Na9(cntType) = LookupTables.StaticTables.ProfileRowsA(j).Detail1
					strLabel_Na91(cntType) = LookupTables.StaticTables.ProfileRowsA(j).Detail2
					strLabel_Na92(cntType) = LookupTables.StaticTables.ProfileRowsA(j).Detail3
				End If
			Next j

			' With no profile types the title comes from strPicData(5), a default, or an INI file.
			If cntType = 0 Then
				If strPicData(4) = StringTable.StringTable.GetString(548576) Then
					strGraphName = AsbestosReportTools.ReportHelpers.DefaultTitle
				ElseIf strPicData(4) = StringTable.StringTable.GetString(548582) Then
					strGraphName = strPicData(5)
				Else
					' The current INI path is saved so it can be put back once the lookup is done.
					strFilename = App.IniFile.IniFileAccess.GetFilePath()
					blnReturn = True

					' Four candidate files are checked in order, and the first one that exists
					' selects the INI path.
					If AsbestosReportTools.ReportHelpers.SystemHelper.FileExists(ZalroRel.General.ProperPath(App.Folders.FolderPaths.ConfigDir) & StringTable.StringTable.GetString(548588)) Then
						App.IniFile.IniFileAccess.SetFilePath(ZalroRel.General.ProperPath(App.Folders.FolderPaths.ConfigDir) & StringTable.StringTable.GetString(548634))
					ElseIf AsbestosReportTools.ReportHelpers.SystemHelper.FileExists(ZalroRel.General.ProperPath(App.Folders.FolderPaths.PendingStatus) & StringTable.StringTable.GetString(548680)) Then
						App.IniFile.IniFileAccess.SetFilePath(ZalroRel.General.ProperPath(App.Folders.FolderPaths.PendingStatus) & StringTable.StringTable.GetString(548726))
					ElseIf AsbestosReportTools.ReportHelpers.SystemHelper.FileExists(ZalroRel.General.ProperPath(App.Folders.FolderPaths.ConfigDir) & StringTable.StringTable.GetString(548772)) Then
						App.IniFile.IniFileAccess.SetFilePath(ZalroRel.General.ProperPath(App.Folders.FolderPaths.ConfigDir) & StringTable.StringTable.GetString(548808))
					ElseIf AsbestosReportTools.ReportHelpers.SystemHelper.FileExists(ZalroRel.General.ProperPath(App.Folders.FolderPaths.PendingStatus) & StringTable.StringTable.GetString(548844)) Then
						App.IniFile.IniFileAccess.SetFilePath(ZalroRel.General.ProperPath(App.Folders.FolderPaths.PendingStatus) & StringTable.StringTable.GetString(548880))
					Else
						' When no candidate exists, a single default-title label is added and
						' blnReturn is set False so no INI reads follow.
						cntType = cntType + 1
						ReDim Preserve strLabel(cntType)
						ReDim Preserve strLabel_Na10(cntType)
						ReDim Preserve strLabel_Na9(cntType)
						ReDim Preserve strLabel_Na91(cntType)
						ReDim Preserve strLabel_Na92(cntType)

						strLabel(cntType) = AsbestosReportTools.ReportHelpers.DefaultTitle
						strLabel_Na10(cntType) = AsbestosReportTools.ReportHelpers.DefaultTitle
						strLabel_Na9(cntType) = ""
						strLabel_Na91(cntType) = ""
						strLabel_Na92(cntType) = ""
						blnReturn = False
					End If

					If blnReturn Then
						k = 0
						intPos = -1

						' The loop scans numbered sections 1, 2, 3 and stops at the first empty
						' read or at the first section whose value matches. If sections 1 and 2
						' exist and 2 matches, intPos is 2. If 1 to 3 exist, none match and 4 is
						' empty, intPos stays -1 and becomes 1 below.
						Do
							k = k + 1
							strSamplePath = StringTable.StringTable.GetString(548916) & CStr(k)
							strText = StringTable.StringTable.GetString(548944)
							varText = ""
							strSampleNo = App.IniFile.IniFileAccess.ReadValueChecked(strSamplePath, strText, varText)
							If strSampleNo = "" Then Exit Do
							varText = StringTable.StringTable.GetString(548956) & CStr(k)
							strText = StringTable.StringTable.GetString(548984)
							strSamplePath = StringTable.StringTable.GetString(549010)
							strSampleNo = App.IniFile.IniFileAccess.ReadValueChecked(varText, strText, strSamplePath)
							If strSampleNo = StringTable.StringTable.GetString(549016) Then
								intPos = k
								Exit Do
							End If
						Loop

						'If position not set use the first entry
						If intPos = -1 Then intPos = 1

						'Insert a label in the last position
						cntType = cntType + 1

						ReDim Preserve strLabel(cntType)
						ReDim Preserve strLabel_Na10(cntType)
						ReDim Preserve strLabel_Na9(cntType)
						ReDim Preserve strLabel_Na91(cntType)
						ReDim Preserve strLabel_Na92(cntType)

						' The labels come from section intPos; the caption read falls back to the
						' label just read.
						strLabel(cntType) = App.IniFile.IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(549022) & CStr(intPos), StringTable.StringTable.GetString(549050), AsbestosReportTools.ReportHelpers.DefaultTitle)
						strLabel_Na10(cntType) = App.IniFile.IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(549062) & CStr(intPos), StringTable.StringTable.GetString(549090), strLabel(cntType))
						strLabel_Na9(cntType) = App.IniFile.IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(549116) & CStr(intPos), StringTable.StringTable.GetString(549144), "")
						strLabel_Na91(cntType) = App.IniFile.IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(549158) & CStr(intPos), StringTable.StringTable.GetString(549186), "")
						strLabel_Na92(cntType) = App.IniFile.IniFileAccess.ReadValueChecked(StringTable.StringTable.GetString(549206) & CStr(intPos), StringTable.StringTable.GetString(549234), "")
					End If

					'Restore the previous file
					App.IniFile.IniFileAccess.SetFilePath(strFilename)
				End If
			End If

			If cntType > 0 Then
				For i = 1 To cntType
					' Three join styles: the first adds each caption with its non-blank details,
					' and the other two use one separator before the last entry and another before
					' the rest.
					If strPicData(2) = StringTable.StringTable.GetString(549250) Then
						If strGraphName <> "" Then strGraphName = strGraphName & StringTable.StringTable.GetString(549256)
						strGraphName = strGraphName & strLabel_Na10(i)
						If Trim(strLabel_Na9(i)) <> "" Then strGraphName = strGraphName & StringTable.StringTable.GetString(549262) & strLabel_Na9(i)
						' The trim over both details together skips that part when both are blank.
						If Trim(strLabel_Na91(i) & StringTable.StringTable.GetString(549270) & strLabel_Na92(i)) <> "" Then strGraphName = strGraphName & StringTable.StringTable.GetString(549276) & Trim(strLabel_Na91(i) & StringTable.StringTable.GetString(549284) & strLabel_Na92(i))
					ElseIf strPicData(2) = StringTable.StringTable.GetString(549290) Then
						' strGraphName is always empty when this loop starts, so the first entry
						' gets no separator; entries A, B, C become A, sep B, last-sep C.
						If strGraphName <> "" Then
							'Where are we?
							If i = cntType Then
								'We are at the last entry so finish off
								strGraphName = strGraphName & StringTable.StringTable.GetString(549296)
							Else
								strGraphName = strGraphName & StringTable.StringTable.GetString(549308)
							End If
						End If
						strGraphName = strGraphName & strLabel_Na10(i)
					Else
						If strGraphName <> "" Then
							'Where are we?
							If i = cntType Then
								'We are at the last entry so finish off
								strGraphName = strGraphName & StringTable.StringTable.GetString(549316)
							Else
								strGraphName = strGraphName & StringTable.StringTable.GetString(549328)
							End If
						End If
						' The caption and third detail are joined and trimmed, so a blank detail
						' leaves no trailing text.
						strGraphName = strGraphName & Trim(strLabel_Na10(i) & StringTable.StringTable.GetString(549336) & strLabel_Na92(i))
					End If
				Next i
			End If

			' This fallback covers an empty strPicData(5) as well as captions that produced no
			' text.
			If strGraphName = "" Then strGraphName = AsbestosReportTools.ReportHelpers.DefaultTitle
			AsbestosReportTools.ReportHelpers.ProcessInputText(strGraphName, blnTitlesSizes)

			' The extra text is passed only when strPicData(3) matches, and always after the
			' title.
			If strPicData(3) = StringTable.StringTable.GetString(549342) Then
				varText = StringTable.StringTable.GetString(549348)
				AsbestosReportTools.ReportHelpers.ProcessInputText(varText, blnTitlesSizes)
			End If
		End Sub
	End Module
End Namespace

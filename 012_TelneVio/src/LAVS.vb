' Connects the inspection form (frmInspectie) to the BRABEVIO_Export component. It sends order
' actions and notifications, records each outcome as a "41|" line in the shared gs41Records array,
' and redraws the communication list from that array. It also reads downloaded XML into DataSets
' through OpenDataSet, which feeds address, client name, activation code and complex data into
' form fields, globals or the gs3Records, gs4Records and gs6Records arrays. Received files are
' moved into the project's LAVS_Data folder. Every outgoing call first needs
' LAVSSetBerichtAlgemeen1 to succeed, and the progress window lvVoortgang is passed ByRef so that
' several functions can close it and set the caller's variable to Nothing.
Imports System.Xml

Module LAVS

	''' <summary>
	''' Runs one of three order actions, named case-insensitively: accept, deliver or reject. It
	''' returns "OK" when the result is Ok or Herhaal, and "False" when setup fails. Any other
	''' result returns its numeric result code as text. lsToelichting is ByRef, so the explanation
	''' typed in the prompt flows back to the caller.
	''' </summary>
	Public Function LAVSOpdrachtActie(ByVal lsActieTeDoen As String, ByVal lsLAVSZaaknummer As String, ByRef lsToelichting As String,
							 ByVal lbVraagOmToelichting As Boolean, ByRef lvVoortgang As BRABEVIO.Voortgang) As String
		'
		' Actie uit te voeren op opdracht
		'
		Dim loBRABEVIOExport As New BRABEVIO.BRABEVIO_Export

		' When data dumping is on, the export object writes its dump to the log file in the
		' configuration folder.
		If gbMakeDataDump Then
			loBRABEVIOExport.Datadumpfile = gsDirConfig + gsNameLogFile
		End If

		' Setup must succeed before any order property is set. On failure the function returns
		' "False" without writing a 41 record and without closing the progress window.
		If Not loBRABEVIOExport.LAVSSetBerichtAlgemeen1(loBRABEVIOExport, lvVoortgang, TEKST(3044),
													   gsSoftwareNaam, gsDirConfigCentraal, gsDirConfig, gbOntwikkelomgeving,
													   "YOUR_LAVS_LICENSE_KEY",
													   gsLAVSEndPointProdFromURL, gsLAVSEndPointInrFromURL) Then
			Return "False"
		End If

		Dim lsKop, lsTekst As String
		Dim lsToelichtingTonen As String

		' Names are compared in lower case, so "lavsAfwijzenOpdracht" also matches. Any other name
		' leaves the prompt texts empty, and no action call is made.
		Select Case lsActieTeDoen.ToLower
			Case "LAVSAccepteerOpdracht".ToLower
				lsKop = TEKST(3060)
				lsTekst = TEKST(3061)
				lsToelichtingTonen = ""
				' Accepting and delivering never prompt, even if the caller asked for it. The
				' parameter is ByVal, so the override stays local.
				lbVraagOmToelichting = False
			Case "LAVSOpleverenOpdracht".ToLower
				lsKop = TEKST(3062)
				lsTekst = TEKST(3063)
				lsToelichtingTonen = ""
				lbVraagOmToelichting = False
			Case "LAVSAfwijzenOpdracht".ToLower
				lsKop = TEKST(3064)
				lsTekst = TEKST(3065)
				' Only rejecting sets a message for an empty explanation, and it keeps the
				' caller's choice about prompting.
				lsToelichtingTonen = TEKST(3066)
		End Select

		' The prompt opens when the caller asked for it, or when a reject has no explanation yet.
		' For example, a reject called with "   " trims to empty and so opens the prompt.
		If lbVraagOmToelichting Or (lsActieTeDoen.ToLower = "LAVSAfwijzenOpdracht".ToLower And lsToelichting.Trim = "") Then
Metertellen:
			' The current explanation is offered as the default text, so a repeated prompt keeps
			' what the user already typed.
			lsToelichting = RALVORIAInputboxMultiline(lsKop, lsTekst, lsToelichting)
			If lsActieTeDoen.ToLower = "LAVSAfwijzenOpdracht".ToLower Then
				' A reject cannot continue with a blank explanation. The progress window is
				' hidden, the message is shown, and control jumps back to Metertellen to prompt
				' again until text is entered.
				If lsToelichting.Trim = "" Then
					Try
						' Hide and Show are wrapped in Try so that a progress window that is
						' Nothing or already disposed does not stop the prompt loop.
						lvVoortgang.Hide()
					Catch ex As Exception
					End Try
					MsgBox(lsToelichtingTonen, vbInformation, gsSoftwareNaam)
					Try
						lvVoortgang.Show()
					Catch ex As Exception
					End Try
					GoTo Metertellen
				End If
			End If
		End If
		' The case number is set only after the explanation is settled, just before the action
		' call.
		loBRABEVIOExport.ZaaknummerOpdracht = lsLAVSZaaknummer

		' All three actions store the explanation in the same ToelichtingAcceptatie property.
		Select Case lsActieTeDoen.ToLower
			Case "LAVSAccepteerOpdracht".ToLower
				loBRABEVIOExport.ToelichtingAcceptatie = lsToelichting
			Case "LAVSOpleverenOpdracht".ToLower
				loBRABEVIOExport.ToelichtingAcceptatie = lsToelichting
			Case "LAVSAfwijzenOpdracht".ToLower
				loBRABEVIOExport.ToelichtingAcceptatie = lsToelichting
		End Select

		Dim loResultOpdracht As BRABEVIO.BRABEVIO_Export.StructureRetourResultaat
		Select Case lsActieTeDoen.ToLower
			Case "LAVSAccepteerOpdracht".ToLower
				' Only accepting takes an argument, gsLAVSDirectAccepteren. Delivering and
				' rejecting take none.
				loResultOpdracht = loBRABEVIOExport.OpdrachtAannemen(gsLAVSDirectAccepteren)
			Case "LAVSOpleverenOpdracht".ToLower
				loResultOpdracht = loBRABEVIOExport.OpdrachtOpleveren()
			Case "LAVSAfwijzenOpdracht".ToLower
				loResultOpdracht = loBRABEVIOExport.OpdrachtAfwijzen()
		End Select

		'Wegschrijven in berichtenlijst
		giNr41Records = giNr41Records + 1
		' Slot 0 of gs41Records is never filled. Records start at index 1, so giNr41Records is
		' both the count and the last index.
		ReDim Preserve gs41Records(giNr41Records)
		gs41Records(giNr41Records) = "41" + "|"
		Select Case lsActieTeDoen.ToLower
			Case "LAVSAccepteerOpdracht".ToLower
				gs41Records(giNr41Records) += "ACCEPTEEROPDRACHT" + "|"
			Case "LAVSOpleverenOpdracht".ToLower
				gs41Records(giNr41Records) += "OPLEVERENOPDRACHT" + "|"
			Case "LAVSAfwijzenOpdracht".ToLower
				gs41Records(giNr41Records) += "AFWIJZENOPDRACHT" + "|"
		End Select
		' Herhaal counts as a success along with Ok. Every other result is marked FALSE.
		If loResultOpdracht.Resultaat <> BRABEVIO.BRABEVIO_Export.EnumResultaatBerichten.Ok And
			loResultOpdracht.Resultaat <> BRABEVIO.BRABEVIO_Export.EnumResultaatBerichten.Herhaal Then
			gs41Records(giNr41Records) += "FALSE" + "|"
		Else
			gs41Records(giNr41Records) += "OK" + "|"
		End If
		gs41Records(giNr41Records) += loResultOpdracht.Resultaat.ToString + "|"
		gs41Records(giNr41Records) += loResultOpdracht.StatusBericht.ToString + "|"
		gs41Records(giNr41Records) += loResultOpdracht.ReferenceIDBericht.ToString + "|"
		' Now is appended in the current culture's date and time format.
		gs41Records(giNr41Records) += Now + "|"
		' The eighth field stays empty for order actions. LAVSMeldingversturen puts the
		' notification ID there.
		gs41Records(giNr41Records) += "" + "|"
		Select Case lsActieTeDoen.ToLower
			Case "LAVSAccepteerOpdracht".ToLower
				gs41Records(giNr41Records) += TEKST(3097) + "|"
			Case "LAVSOpleverenOpdracht".ToLower
				gs41Records(giNr41Records) += TEKST(3098) + "|"
			Case "LAVSAfwijzenOpdracht".ToLower
				gs41Records(giNr41Records) += TEKST(3099) + "|"
		End Select

		' The list is redrawn at once, so the new record appears at the top of the communication
		' list.
		FillLAVSCommunicatie("")

		' On failure the progress window is closed and set to Nothing first, so that it is gone
		' before the error is logged and the code returned.
		If loResultOpdracht.Resultaat <> BRABEVIO.BRABEVIO_Export.EnumResultaatBerichten.Ok And
			loResultOpdracht.Resultaat <> BRABEVIO.BRABEVIO_Export.EnumResultaatBerichten.Herhaal Then
			' Error
			If Not IsNothing(lvVoortgang) Then
				Try
					lvVoortgang.Close()
					lvVoortgang.Dispose()
					lvVoortgang = Nothing
				Catch ex As Exception
				End Try
			End If
			Dim liLogmode As Integer
			Dim lsLogText As String
			' Severity 3 and the failure text are the starting values. They are passed, with the
			' result and both standard texts, to LogToWebsiteDatabaseGetTextAndSeverity before
			' logging.
			liLogmode = 3
			lsLogText = "Status action NOT successful"
			loBRABEVIOExport.LogToWebsiteDatabaseGetTextAndSeverity(loResultOpdracht, liLogmode, lsLogText,
																   "Status action successful,", "Status action NOT successful")
			LogToWebsiteDatabaseSub(lsLogText,
				   "Set status action '" + lsActieTeDoen + "' by LAVSOpdrachtActie in TaldaTo Inventarisatie for " + lsLAVSZaaknummer + ", Projectcode=" + gsProjnaam + ", " +
				   Now.ToString + ", " + loResultOpdracht.Resultaat.ToString + ", " + loResultOpdracht.Bericht,
				   5, liLogmode)
			' The numeric result code is returned. Because the function returns a String, the
			' caller receives the code as digits, not "False" or "OK".
			Return CInt(loResultOpdracht.Resultaat)
		Else
			' A success is logged with the fixed success text and mode 99, without consulting the
			' result.
			LogToWebsiteDatabaseSub("Status action successful",
					"Set status action '" + lsActieTeDoen + "' by LAVSOpdrachtActie in TaldaTo Inventarisatie for " + lsLAVSZaaknummer + ", Projectcode=" + gsProjnaam + ", " +
					Now.ToString, 5, 99)
			If Not IsNothing(lvVoortgang) Then
				Try
					lvVoortgang.Close()
					lvVoortgang.Dispose()
					lvVoortgang = Nothing
				Catch ex As Exception
				End Try
			End If
			Return "OK"
		End If

	End Function
	''' <summary>
	''' Sends the notification for a case, using the planned start and end, the calamity flag, the
	''' number of people and the contact person. If the reply is Herhaal with BerichtInfo starting
	''' "HERHAAL|", the user may withdraw the earlier notification and send again. Return values
	''' follow LAVSOpdrachtActie: "OK", "False" or the numeric result code as text. Unlike that
	''' function, this one leaves lvVoortgang open on every path.
	''' </summary>
	Public Function LAVSMeldingversturen(ByVal lsLAVSZaaknummer As String,
							 ByRef lvVoortgang As BRABEVIO.Voortgang) As String
		'
		' Melding starten of intrekken
		'
		Dim loBRABEVIOExport As New BRABEVIO.BRABEVIO_Export

		If gbMakeDataDump Then
			loBRABEVIOExport.Datadumpfile = gsDirConfig + gsNameLogFile
		End If

		If Not loBRABEVIOExport.LAVSSetBerichtAlgemeen1(loBRABEVIOExport, lvVoortgang, TEKST(3047),
													   gsSoftwareNaam, gsDirConfigCentraal, gsDirConfig, gbOntwikkelomgeving,
													   "YOUR_LAVS_LICENSE_KEY",
													   gsLAVSEndPointProdFromURL, gsLAVSEndPointInrFromURL) Then
			Return "False"
		End If
		' The progress window gets its own heading here. This With block has no Try, so setup must
		' have left lvVoortgang usable.
		With lvVoortgang
			.lblVoortganghead.Text = TEKST(3048)
			.lblVoortgang.Text = ""
			.BringToFront()
			.Show()
		End With

		loBRABEVIOExport.ZaaknummerOpdracht = lsLAVSZaaknummer

		' Velden vullen
		Dim lsDate As Date
		' The start is built as yyyyMMdd from the date picker, HHmmss from the time text, and a
		' fixed "000". For example, a time text of "8:30" gives "083000", which makes a
		' 17-character value.
		lsDate = frmInspectie.dtpPlanningAanvang.Value
		Dim lsDateHHmmsscc As String = ""
		lsDate = frmInspectie.dtpPlanningAanvang.Value
		lsDateHHmmsscc = Format(lsDate, "yyyyMMdd")
		' Now is assigned before the Try. If the time text cannot be parsed by CDate, the current
		' time of day is used instead.
		lsDate = Now
		Try
			lsDate = CDate(frmInspectie.cmbPlanningAanvangTijdstip.Text)
		Catch ex As Exception
		End Try
		lsDateHHmmsscc = lsDateHHmmsscc + Format(lsDate, "HHmmss") + "000"
		loBRABEVIOExport.MeldingInventarisatieStart = lsDateHHmmsscc

		' The expected end is built the same way from its own date picker and time text.
		lsDate = frmInspectie.dtpPlanningEindeVerwacht.Value
		lsDateHHmmsscc = Format(lsDate, "yyyyMMdd")
		lsDate = Now
		Try
			lsDate = CDate(frmInspectie.cmbPlanningEindeVerwachtTijdstip.Text)
		Catch ex As Exception
		End Try
		lsDateHHmmsscc = lsDateHHmmsscc + Format(lsDate, "HHmmss") + "000"
		loBRABEVIOExport.MeldingInventarisatieEind = lsDateHHmmsscc

		' "0" means not a calamity. "-1" is sent when the calamity option is hidden in the
		' show/hide ini file, and "1" when the box is checked.
		loBRABEVIOExport.MeldingCalamiteit = "0"
		If IniFileShowHide.GetString("PlanningCalamiteit", "Show", "1") = "0" Then
			' Hide
			loBRABEVIOExport.MeldingCalamiteit = "-1"
		Else
			If frmInspectie.chkMeldingCalamiteit.Checked Then
				loBRABEVIOExport.MeldingCalamiteit = "1"
			End If
		End If
		' The number of people is the count of checked names, with a minimum of "1": zero checked
		' still sends "1". The date string variable is reused here for this text.
		lsDateHHmmsscc = frmInspectie.lstPlanningUitvoerenDoor.CheckedItems.Count.ToString
		If lsDateHHmmsscc = "0" Then
			lsDateHHmmsscc = "1"
		End If
		loBRABEVIOExport.MeldingAantalDIA = lsDateHHmmsscc

		' The contact person is copied from the export object's own lsLAVSMeldingContactpersoon
		' field, as it stands after setup.
		loBRABEVIOExport.MeldingContactpersoon = loBRABEVIOExport.lsLAVSMeldingContactpersoon

		' Het product
		loBRABEVIOExport.MeldingInventarisatieIntrekken = ""
		Dim loResultOpdracht As BRABEVIO.BRABEVIO_Export.StructureRetourResultaat
		loResultOpdracht = loBRABEVIOExport.VerstuurMeldingVoorOpdracht("")
		' Only a Herhaal result whose BerichtInfo begins with "HERHAAL|" starts the
		' withdraw-and-resend path. Its second pipe field is the ID to withdraw.
		If loResultOpdracht.Resultaat = BRABEVIO.BRABEVIO_Export.EnumResultaatBerichten.Herhaal Then
			If loResultOpdracht.BerichtInfo.StartsWith("HERHAAL|") Then
				' Doorgaan om eerst de melding in te trekken
				Try
					lvVoortgang.Hide()
				Catch ex As Exception
				End Try
				' The path continues only if the user answers Yes. If the withdrawal reason is
				' left blank, it falls back to the default text of the input box.
				If MsgBox(TEKST(3052), vbQuestion + vbYesNo, gsSoftwareNaam) = MsgBoxResult.Yes Then
					lsDateHHmmsscc = RALVORIAInputbox(TEKST(3053), TEKST(3054), TEKST(3055))
					If lsDateHHmmsscc = "" Then lsDateHHmmsscc = TEKST(3055)
					Try
						lvVoortgang.Show()
					Catch ex As Exception
					End Try
					loBRABEVIOExport.MeldingInventarisatieIntrekkenReden = lsDateHHmmsscc
					loBRABEVIOExport.MeldingInventarisatieIntrekken = GetField(loResultOpdracht.BerichtInfo, 2)
					With lvVoortgang
						.lblVoortganghead.Text = TEKST(3051)
						.lblVoortgang.Text = ""
						.BringToFront()
						.Show()
					End With
					' The withdrawal is sent with mode "INTREKKEN". It gets its own
					' MELDINGINTREKKEN record, which is shown only when the list is redrawn after
					' the final record.
					loResultOpdracht = loBRABEVIOExport.VerstuurMeldingVoorOpdracht("INTREKKEN")
					'Wegschrijven in berichtenlijst
					giNr41Records = giNr41Records + 1
					ReDim Preserve gs41Records(giNr41Records)
					gs41Records(giNr41Records) = "41" + "|"
					gs41Records(giNr41Records) += "MELDINGINTREKKEN" + "|"
					If loResultOpdracht.Resultaat <> BRABEVIO.BRABEVIO_Export.EnumResultaatBerichten.Ok And
						loResultOpdracht.Resultaat <> BRABEVIO.BRABEVIO_Export.EnumResultaatBerichten.Herhaal Then
						gs41Records(giNr41Records) += "FALSE" + "|"
					Else
						gs41Records(giNr41Records) += "OK" + "|"
					End If
					gs41Records(giNr41Records) += loResultOpdracht.Resultaat.ToString + "|"
					gs41Records(giNr41Records) += loResultOpdracht.StatusBericht.ToString + "|"
					gs41Records(giNr41Records) += loResultOpdracht.ReferenceIDBericht.ToString + "|"
					gs41Records(giNr41Records) += Now + "|"
					gs41Records(giNr41Records) += loResultOpdracht.MeldingID + "|"
					gs41Records(giNr41Records) += TEKST(3102) + loResultOpdracht.MeldingID + "|"
					With lvVoortgang
						.lblVoortganghead.Text = TEKST(3047)
						.lblVoortgang.Text = ""
						.BringToFront()
						.Show()
					End With
					' The notification is sent again after the withdrawal. This result replaces
					' the earlier one, so the final record and the return value describe the
					' resend.
					loResultOpdracht = loBRABEVIOExport.VerstuurMeldingVoorOpdracht("")
				End If
				' Show runs after both Yes and No, so the progress window hidden before the
				' question comes back. After No, the original Herhaal result flows on and counts
				' as OK.
				Try
					lvVoortgang.Show()
				Catch ex As Exception
				End Try
			End If
		End If

		'Wegschrijven in berichtenlijst
		giNr41Records = giNr41Records + 1
		ReDim Preserve gs41Records(giNr41Records)
		gs41Records(giNr41Records) = "41" + "|"
		gs41Records(giNr41Records) += "MELDING" + "|"
		If loResultOpdracht.Resultaat <> BRABEVIO.BRABEVIO_Export.EnumResultaatBerichten.Ok And
			loResultOpdracht.Resultaat <> BRABEVIO.BRABEVIO_Export.EnumResultaatBerichten.Herhaal Then
			gs41Records(giNr41Records) += "FALSE" + "|"
		Else
			gs41Records(giNr41Records) += "OK" + "|"
		End If
		gs41Records(giNr41Records) += loResultOpdracht.Resultaat.ToString + "|"
		gs41Records(giNr41Records) += loResultOpdracht.StatusBericht.ToString + "|"
		gs41Records(giNr41Records) += loResultOpdracht.ReferenceIDBericht.ToString + "|"
		gs41Records(giNr41Records) += Now + "|"
		gs41Records(giNr41Records) += loResultOpdracht.MeldingID + "|"
		gs41Records(giNr41Records) += TEKST(3101) + loResultOpdracht.MeldingID + "|"

		FillLAVSCommunicatie("")

		' The failure path logs with the same severity mechanism as LAVSOpdrachtActie. The
		' progress window is not closed here.
		If loResultOpdracht.Resultaat <> BRABEVIO.BRABEVIO_Export.EnumResultaatBerichten.Ok And
			loResultOpdracht.Resultaat <> BRABEVIO.BRABEVIO_Export.EnumResultaatBerichten.Herhaal Then
			' Error
			Dim liLogmode As Integer
			Dim lsLogText As String
			liLogmode = 3
			lsLogText = "Notification CI NOT successful"
			loBRABEVIOExport.LogToWebsiteDatabaseGetTextAndSeverity(loResultOpdracht, liLogmode, lsLogText,
																   "Notification CI successful,", "Notification CI NOT successful")
			LogToWebsiteDatabaseSub(lsLogText,
				   "Sent Notification CI by LAVSMeldingVersturen in TaldaTo Inventarisatie for " + lsLAVSZaaknummer + ", Projectcode=" + gsProjnaam + ", " +
				   Now.ToString + ", " + loResultOpdracht.Resultaat.ToString + ", " + loResultOpdracht.Bericht, 5, liLogmode)
			Return CInt(loResultOpdracht.Resultaat)
		Else
			LogToWebsiteDatabaseSub("Notification CI successful",
					"Set Notification CI by LAVSMeldingVersturen in TaldaTo Inventarisatie for " + lsLAVSZaaknummer + ", Projectcode=" + gsProjnaam + ", " +
					Now.ToString, 5, 99)
			Return "OK"
		End If

	End Function
	''' <summary>
	''' Rebuilds the communication list from gs41Records, newest first. Mode "START" also sets the
	''' font and the four column headers. Every other mode only clears and refills the rows. Each
	''' visible row is paired with the raw record in lstLAVSCommunicatieSchaduw at the same index,
	''' so code using a selected row can read the full record.
	''' </summary>
	Public Sub FillLAVSCommunicatie(ByVal lsModus As String)

		Dim lssWaarden(2) As String
		Dim liAantalKolommen As Integer = 4
		' ReDim to liAantalKolommen gives indices 0 to 4. Only 0 to 3 are filled per row, so the
		' fifth value stays "".
		ReDim lssWaarden(liAantalKolommen)

		Dim lsrItem As ListViewItem
		Dim loGridview As ListView

		loGridview = frmInspectie.lstLAVSCommunicatie
		loGridview.ShowItemToolTips = True
		loGridview.View = View.Details
		If lsModus = "START" Then
			' The alternative grid font is applied only outside preparation mode and when that
			' font option is on.
			If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie Then
				loGridview.Font = gfFontInventarisatieGrid
			End If
			loGridview.Columns.Clear()

			Dim liKolombreedteNum As Integer = 170
			loGridview.Columns.Add(TEKST(3073), liKolombreedteNum)
			liKolombreedteNum = 280
			loGridview.Columns.Add(TEKST(3074), liKolombreedteNum)
			liKolombreedteNum = 100
			loGridview.Columns.Add(TEKST(3075), liKolombreedteNum)
			liKolombreedteNum = 275
			loGridview.Columns.Add(TEKST(3078), liKolombreedteNum)
		End If
		' Items are always cleared, so repeated calls never duplicate rows.
		loGridview.Items.Clear()
		loGridview.Visible = True
		' The local reference is dropped. The loop below reaches the list through frmInspectie
		' directly.
		loGridview = Nothing
		frmInspectie.lstLAVSCommunicatieSchaduw.Items.Clear()

		If giNr41Records > 0 Then
			' The loop walks from the last record down to 1, so the newest entry is on top and
			' unused slot 0 is skipped.
			For liteller = giNr41Records To 1 Step -1
				Dim liIndex As Integer
				Dim lsVeld As String
				' All five values are cleared per row so that no text carries over from the
				' previous record.
				For liIndex = 0 To liAantalKolommen
					lssWaarden(liIndex) = ""
				Next

				' Columns are timestamp (field 7), description text (field 9), status (field 3)
				' and message (from field 4).
				liIndex = -1
				liIndex = liIndex + 1
				lsVeld = GetField(gs41Records(liteller), 7)
				lssWaarden(liIndex) = lsVeld
				liIndex = liIndex + 1
				lsVeld = GetField(gs41Records(liteller), 9)
				lssWaarden(liIndex) = lsVeld
				liIndex = liIndex + 1
				lsVeld = GetField(gs41Records(liteller), 3)
				' FALSE shows as "Informatie" when the result name is
				' OngeldigeActieStatusAlBekend, and as "Fout" otherwise. OK stays "OK".
				Select Case lsVeld.ToLower
					Case "FALSE".ToLower
						If GetField(gs41Records(liteller), 4).ToLower = "OngeldigeActieStatusAlBekend".ToLower Then
							lsVeld = "Informatie"
						Else
							lsVeld = "Fout"
						End If
				End Select
				lssWaarden(liIndex) = lsVeld
				liIndex = liIndex + 1
				' OK rows get no message. Other rows pass the result name through
				' SetLAVSMessageToText to get readable text.
				If GetField(gs41Records(liteller), 3) = "OK" Then
					lsVeld = ""
				Else
					lsVeld = GetField(gs41Records(liteller), 4)
				End If
				' A new export object is created for each row, used only for this text conversion.
				Dim loRALVORIAAsbestosLAVS As New BRABEVIO.BRABEVIO_Export()

				lsVeld = loRALVORIAAsbestosLAVS.SetLAVSMessageToText(lsVeld)
				lssWaarden(liIndex) = lsVeld

				lsrItem = New ListViewItem(lssWaarden)
				frmInspectie.lstLAVSCommunicatie.Items.Add(lsrItem)
				' The shadow list receives the raw record in the same order, which keeps both
				' lists index-aligned.
				frmInspectie.lstLAVSCommunicatieSchaduw.Items.Add(gs41Records(liteller))
			Next

		End If

	End Sub
	''' <summary>
	''' Sets up the LAVS menu and tab from the project globals. The text boxes must be filled before
	''' FillLAVSStatus runs, because it decides menu enabling from their contents.
	''' FillLAVSCommunicatie("START") runs last to build the columns and rows.
	''' </summary>
	Public Sub FillProjectGegevensLAVS()

		' Menu
		frmInspectie.mnLAVSMain.Visible = False
		' With the export flag off, the LAVS tab page is removed from the form, not just hidden.
		If gsLAVSExportFlag = "1" Then
			frmInspectie.mnLAVSMain.Visible = True
		Else
			frmInspectie.tabProjectgegevens.TabPages.Remove(frmInspectie.tabpageLAVSKoppeling)
			frmInspectie.mnLAVSMain.Visible = False
		End If
		' Every LAVS menu starts disabled. FillLAVSStatus enables the ones whose case or project
		' number has a valid form.
		frmInspectie.mnLAVSMain.Enabled = False
		frmInspectie.mnLAVSAccepteren.Enabled = False
		frmInspectie.mnLAVSMelding.Enabled = False
		frmInspectie.mnLAVSSluiten.Enabled = False

		' Tabblad
		frmInspectie.txtLAVSZaaknummerProject.Text = gsLAVSZaaknummer.ToUpper.Trim
		frmInspectie.txtLAVSZaaknummerProject.Enabled = True
		frmInspectie.mnLAVSProjectImporteren.Enabled = False
		frmInspectie.txtLAVSProjectnummer.Text = gsLAVSProjectcode.ToUpper.Trim
		frmInspectie.txtLAVSProjectnummer.Enabled = True
		If frmInspectie.txtLAVSProjectnummer.Text = "" Then
			frmInspectie.txtLAVSProjectnummer.Text = "LAVS-VELSAVIA-"
		End If
		frmInspectie.txtLAVSActiveringscode.Text = gsLAVSActiveringscode.Trim
		frmInspectie.txtLAVSProjectnummer.Enabled = True

		' The checkbox is cleared first. It is checked and enabled only for a project that is not
		' a complex and whose stored setting is "1". Otherwise its enabled state is left as it
		' was.
		frmInspectie.chkLAVSOpnemenInComplex.Checked = False
		If Not gbComplex Then
			If gsLAVSOpnemenInComplex = "1" Then
				frmInspectie.chkLAVSOpnemenInComplex.Checked = True
				frmInspectie.chkLAVSOpnemenInComplex.Enabled = True
			End If
		End If

		FillLAVSStatus()

		FillLAVSCommunicatie("START")

	End Sub
	''' <summary>
	''' Enables menus from the form of the case and project numbers, then shows a status text chosen
	''' by gsLAVSStatusExport. Codes "2" to "5" add the matching stored date.
	''' </summary>
	Public Sub FillLAVSStatus()

		Dim lsStatus As String = ""
		Dim lsDate As String = ""

		' Any status code other than "1" to "5", including empty, keeps this default text.
		lsStatus = TEKST(3067)

		frmInspectie.mnLAVSMain.Enabled = False
		frmInspectie.mnLAVSAccepteren.Enabled = False
		frmInspectie.mnLAVSMelding.Enabled = False
		frmInspectie.mnLAVSSluiten.Enabled = False
		If frmInspectie.txtLAVSZaaknummerProject.Text <> "" Then
			' A case number qualifies only at exactly 22 characters starting with
			' "INVENTARISATIE-" (15 characters plus 7). The prefix is compared upper-cased.
			If frmInspectie.txtLAVSZaaknummerProject.Text.Length = 22 Then
				If frmInspectie.txtLAVSZaaknummerProject.Text.ToUpper.StartsWith("INVENTARISATIE-") Then
					frmInspectie.mnLAVSMain.Enabled = True
					frmInspectie.mnLAVSAccepteren.Enabled = True
					frmInspectie.mnLAVSMelding.Enabled = True
					frmInspectie.mnLAVSSluiten.Enabled = True
				End If
			End If
		End If

		frmInspectie.mnLAVSProjectImporteren.Enabled = False
		frmInspectie.btnLAVSProjectnummerImporteren.Enabled = False

		If frmInspectie.txtLAVSProjectnummer.Text <> "" Then
			' A project number is usable only at exactly 19 characters with the "LAVS-VELSAVIA-"
			' prefix (14 characters plus 5). FillProjectGegevensLAVS pre-fills just the prefix, so
			' the import stays disabled until the number is complete.
			If frmInspectie.txtLAVSProjectnummer.Text.Length = 19 Then
				If frmInspectie.txtLAVSProjectnummer.Text.ToUpper.StartsWith("LAVS-VELSAVIA-") Then
					' mnLAVSMain can be enabled by either the case number check or the project
					' number check.
					frmInspectie.mnLAVSMain.Enabled = True
					frmInspectie.mnLAVSProjectImporteren.Enabled = True
					frmInspectie.btnLAVSProjectnummerImporteren.Enabled = True
				End If
			End If
		End If

		Select Case gsLAVSStatusExport
			Case "1"
				lsStatus = TEKST(3068)
			Case "2"
				lsStatus = TEKST(3069)
				lsDate = gsLAVSDatumAcceptatie
			Case "3"
				lsStatus = TEKST(3070)
				lsDate = gsLAVSDatumMelding
			Case "4"
				lsStatus = TEKST(3071)
				lsDate = gsLAVSDatumExport
			Case "5"
				lsStatus = TEKST(3072)
				lsDate = gsLAVSDatumoplevering
		End Select

		' Stored dates are read positionally as yyyyMMddHHmm…: characters 0-3 year, 4-5 month, 6-7
		' day, 8-9 hour, 10-11 minute, rearranged to "dd-MM-yyyy HH:mm". At least 12 characters
		' are needed. If CDate cannot parse the rearranged text, it is shown unformatted.
		If lsDate <> "" Then
			Dim lsDateFormatted As String = lsDate.Substring(6, 2) + "-" + lsDate.Substring(4, 2) + "-" + lsDate.Substring(0, 4) + " " + lsDate.Substring(8, 2) + ":" + lsDate.Substring(10, 2)
			Try
				lsDateFormatted = Format(CDate(lsDateFormatted), gsDateFormat)
			Catch ex As Exception
			End Try
			lsStatus += " (" + lsDateFormatted + ")"
		End If
		frmInspectie.lblLAVSStatusWaarde.Text = lsStatus

	End Sub
	''' <summary>
	''' Downloads a project into the central LAVSDownload folder and returns the export component's
	''' result structure directly. If setup fails, the result is FoutKoppeling with message 4177.
	''' The activation value comes from gsActivatieLAVSDownload, not the fixed key used by the other
	''' calls.
	''' </summary>
	Public Function LAVSDownloadVelsaviaProject(ByVal lsLAVSProjectID As String,
											   ByRef ResultFolder As String,
											   ByRef lvVoortgang As BRABEVIO.Voortgang) As BRABEVIO.BRABEVIO_Export.StructureRetourResultaat

		Dim loBRABEVIOExport As New BRABEVIO.BRABEVIO_Export
		Dim loResult As BRABEVIO.BRABEVIO_Export.StructureRetourResultaat

		' The result starts at Ok so that it holds a defined value before setup. The download call
		' replaces it.
		loResult.Resultaat = BRABEVIO.BRABEVIO_Export.EnumResultaatBerichten.Ok

		If Not loBRABEVIOExport.LAVSSetBerichtAlgemeen1(loBRABEVIOExport, lvVoortgang, TEKST(4176),
													   gsSoftwareNaam, gsDirConfigCentraal, gsDirConfig, gbOntwikkelomgeving,
													   gsActivatieLAVSDownload,
													   gsLAVSEndPointProdFromURL, gsLAVSEndPointInrFromURL) Then
			loResult.Resultaat = BRABEVIO.BRABEVIO_Export.EnumResultaatBerichten.FoutKoppeling
			loResult.Bericht = TEKST(4177)
			Return loResult
		End If

		loBRABEVIOExport.ZaaknummerOpdracht = lsLAVSProjectID
		If gbMakeDataDump Then
			loBRABEVIOExport.Datadumpfile = gsDirConfig + gsNameLogFile
		End If
		' GeenMeldingenTonen is set before downloading, and ResultFolder is passed ByRef to
		' DownloadVelsaviaProject.
		loBRABEVIOExport.GeenMeldingenTonen = True
		loResult = loBRABEVIOExport.DownloadVelsaviaProject(ResultFolder, gsDirConfigCentraal + "LAVSDownload\")
		' The progress window is closed after the download, whatever the outcome.
		If Not IsNothing(lvVoortgang) Then
			Try
				lvVoortgang.Close()
				lvVoortgang.Dispose()
				lvVoortgang = Nothing
			Catch ex As Exception
			End Try
		End If

		Return loResult

	End Function
	''' <summary>
	''' Creates a project through the export component. It returns "False" when setup fails and "OK"
	''' on success. The data dump file is set after setup here.
	''' </summary>
	Public Function LAVSCreateVelsaviaProject(ByRef lvVoortgang As BRABEVIO.Voortgang) As String

		Dim loBRABEVIOExport As New BRABEVIO.BRABEVIO_Export
		Dim loResult As BRABEVIO.BRABEVIO_Export.StructureRetourResultaat

		If Not loBRABEVIOExport.LAVSSetBerichtAlgemeen1(loBRABEVIOExport, lvVoortgang, TEKST(3044),
													   gsSoftwareNaam, gsDirConfigCentraal, gsDirConfig, gbOntwikkelomgeving,
													   "YOUR_LAVS_LICENSE_KEY",
													   gsLAVSEndPointProdFromURL, gsLAVSEndPointInrFromURL) Then
			Return "False"
		End If

		If gbMakeDataDump Then
			loBRABEVIOExport.Datadumpfile = gsDirConfig + gsNameLogFile
		End If
		' The progress window is closed before any message box, so a success message is never
		' covered by it.
		loResult = loBRABEVIOExport.CreateVelsaviaProject()
		If Not IsNothing(lvVoortgang) Then
			Try
				lvVoortgang.Close()
				lvVoortgang.Dispose()
				lvVoortgang = Nothing
			Catch ex As Exception
			End Try
		End If

		' Only a successful result with a status message is shown. Any other result returns its
		' numeric result code as text.
		Select Case loResult.Resultaat

			Case BRABEVIO.BRABEVIO_Export.EnumResultaatBerichten.Ok
				If loResult.StatusBericht <> "" Then
					MsgBox(TEKST(3126) + " " + loResult.StatusBericht, vbInformation, gsSoftwareNaam)
				End If
			Case Else
				Return CInt(loResult.Resultaat)
		End Select

		Return "OK"

	End Function

	''' <summary>
	''' Loads an XML file into a new DataSet. It returns False when the file cannot be opened or
	''' parsed. A failed open leaves dsData as Nothing, but a parse failure leaves the partly filled
	''' DataSet in dsData.
	''' </summary>
	Public Function OpenDataSet(ByVal XMLFile As String, ByRef dsData As DataSet) As Boolean

		dsData = Nothing

		Dim lsreader As IO.FileStream
		Dim lxmlr As XmlTextReader

		Try
			' The file is opened read-only with FileShare.ReadWrite, so it can be read while
			' another process has it open for writing.
			lsreader = New System.IO.FileStream(XMLFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
		Catch ex As Exception
			Return False
		End Try

		dsData = New DataSet
		' The DataSet locale follows the current culture.
		dsData.Locale = System.Globalization.CultureInfo.CurrentCulture

		lxmlr = New XmlTextReader(lsreader)
		' With XmlResolver set to Nothing, the reader does not resolve external resources while
		' parsing.
		lxmlr.XmlResolver = Nothing
		Try
			dsData.ReadXml(lxmlr)
		Catch ex As Exception
			Return False
		Finally
			lxmlr.Close()
			lsreader.Close()
		End Try

		' EndLoadData is called per table and any error is ignored, so one table cannot make the
		' load fail.
		For Each Table In dsData.Tables
			Try
				Table.EndLoadData()
			Catch ex As Exception
			End Try
		Next

		Return True

	End Function
	''' <summary>
	''' Collects the "id" values of the subZaken table into a 1-based array with slot 0 empty. It
	''' returns Nothing when the file cannot be loaded, and an empty array when there are no IDs.
	''' When asked, it also picks a case number.
	''' </summary>
	Public Function GetZaaknummersFromLAVSData(ByVal XMLFile As String,
				ByVal SelectZaaknummer As Boolean, ByRef SelectedZaaknummer As String, ByRef ParentForm As Form) As String()

		Dim dsData As DataSet

		If Not OpenDataSet(XMLFile, dsData) Then
			Return Nothing
		End If
		If IsNothing(dsData) Then
			Return Nothing
		End If

		Dim drRow As DataRow
		Dim dtTable As DataTable = Nothing

		Dim liRows As Integer = 0
		Dim lsDataFields(-1) As String
		Dim lsID As String

		Try
			dtTable = dsData.Tables.Item("subZaken")
		Catch ex As Exception
		End Try

		If Not IsNothing(dtTable) Then
			If dtTable.Rows.Count > 0 Then
				For liteller = 0 To dtTable.Rows.Count - 1
					lsID = ""
					Try
						drRow = dtTable.Rows.Item(liteller)
						lsID = gsRALVORIAGeneral.GetDataField("id", drRow)
					Catch ex As Exception
					End Try

					' Rows with an empty or unreadable id are skipped, so liRows counts only
					' usable IDs.
					If lsID <> "" Then
						liRows = liRows + 1
						ReDim Preserve lsDataFields(liRows)
						lsDataFields(liRows) = lsID
					End If
				Next
			End If
		End If
		dsData = Nothing

		SelectedZaaknummer = ""
		' One ID is selected automatically. With several, the user chooses from a list whose
		' default is the last ID. An empty choice leaves SelectedZaaknummer as "".
		If SelectZaaknummer Then
			If liRows > 0 Then
				If liRows = 1 Then
					SelectedZaaknummer = lsDataFields(liRows)
				Else
					If liRows > 1 Then
						lsID = gsRALVORIAGeneral.InputBoxSelectionList(lsDataFields, lsDataFields(liRows),
											  TEKST(4181), TEKST(4182),
											  "0", "", True, Nothing, ParentForm)
						If lsID <> "" Then
							SelectedZaaknummer = lsID
						End If
					End If
				End If
			End If
		End If

		Return lsDataFields

	End Function
	''' <summary>
	''' Takes the locatie_id of the first "locatie" row and finds the first "adres" row with the
	''' same locatie_id. In mode OPENPROJECT it fills the inspection form's address fields. Any
	''' other mode fills the location globals. It returns "CANCEL" when the user cancels, and
	''' Nothing otherwise.
	''' </summary>
	Public Function LAVSGetAddressOfLocation(ByVal XMLFile As String, ByVal lsMode As String,
											 ByRef ReplaceExistingData As Boolean) As String

		ReplaceExistingData = False

		Dim dsData As DataSet

		If Not OpenDataSet(XMLFile, dsData) Then
			Return Nothing
		End If
		If IsNothing(dsData) Then
			Return Nothing
		End If

		Dim drRow As DataRow
		Dim dtTable As DataTable = Nothing
		Dim dtTableLocatie As DataTable = Nothing

		Dim lsID As String

		Try
			dtTableLocatie = dsData.Tables.Item("locatie")
			dtTable = dsData.Tables.Item("adres")
		Catch ex As Exception
		End Try

		If Not IsNothing(dtTable) AndAlso Not IsNothing(dtTableLocatie) Then
			If dtTable.Rows.Count > 0 Then

				Dim lsFound As String = ""
				Try
					drRow = dtTableLocatie.Rows(0)
					lsFound = gsRALVORIAGeneral.GetDataField("locatie_id", drRow)
				Catch ex As Exception
				End Try
				' drRow is cleared before the loop and reset on each non-match, so after the loop
				' it is set only when a matching address row ended the loop with Exit For.
				drRow = Nothing

				For liteller = 0 To dtTable.Rows.Count - 1
					drRow = Nothing
					lsID = ""
					Try
						drRow = dtTable.Rows.Item(liteller)
						lsID = gsRALVORIAGeneral.GetDataField("locatie_id", drRow)
						If lsID = lsFound Then
							Exit For
						Else
							drRow = Nothing
						End If
					Catch ex As Exception
					End Try
				Next
				If Not IsNothing(drRow) Then
					If lsMode = "OPENPROJECT" Then
						Dim lsIntoInspectie As String = "2"
						With frmInspectie
							' The question is asked only when at least one of the six address
							' fields already holds text.
							If Not (.txtLocatieStreet.Text.Trim = "" AndAlso .txtLocatiePlaats.Text.Trim = "" AndAlso
								.txtNumber.Text.Trim = "" AndAlso .txtNumberLetter.Text.Trim = "" AndAlso
								.txtNumberAddition.Text.Trim = "") OrElse .txtLocatiePostcode.Text.Trim <> "" Then
								' Cancel returns "CANCEL". Yes replaces every field. No, the
								' default button, keeps "2", which fills only empty fields.
								Select Case MsgBox(TEKST(4183), vbYesNoCancel + vbQuestion + vbDefaultButton2, gsSoftwareNaam)
									Case DialogResult.Cancel
										ReplaceExistingData = False
										Return "CANCEL"
									Case DialogResult.Yes
										lsIntoInspectie = "1"
										ReplaceExistingData = True
								End Select
							End If

							If lsIntoInspectie = "1" OrElse (lsIntoInspectie = "2" AndAlso .txtLocatieStreet.Text.Trim = "") Then
								.txtLocatieStreet.Text = gsRALVORIAGeneral.GetDataField("straat", drRow)
							End If
							If lsIntoInspectie = "1" OrElse (lsIntoInspectie = "2" AndAlso .txtNumber.Text.Trim = "") Then
								.txtNumber.Text = gsRALVORIAGeneral.GetDataField("huisnummer", drRow)
							End If
							If lsIntoInspectie = "1" OrElse (lsIntoInspectie = "2" AndAlso .txtNumberLetter.Text.Trim = "") Then
								.txtNumberLetter.Text = gsRALVORIAGeneral.GetDataField("huisletter", drRow)
							End If
							If lsIntoInspectie = "1" OrElse (lsIntoInspectie = "2" AndAlso .txtNumberAddition.Text.Trim = "") Then
								.txtNumberAddition.Text = gsRALVORIAGeneral.GetDataField("toevoeging", drRow)
							End If
							If lsIntoInspectie = "1" OrElse (lsIntoInspectie = "2" AndAlso .txtLocatiePostcode.Text.Trim = "") Then
								' Postcodes get a space after the fourth character when none is
								' there. "1234AB" becomes "1234 AB", while "1234 AB" and "123"
								' stay unchanged.
								lsID = gsRALVORIAGeneral.GetDataField("postcode", drRow)
								If lsID <> "" Then
									If lsID.Length > 4 Then
										If lsID.Substring(4, 1) <> " " Then
											lsID = lsID.Substring(0, 4) + " " + lsID.Substring(4)
										End If
									End If
								End If
								.txtLocatiePostcode.Text = lsID
							End If
							If lsIntoInspectie = "1" OrElse (lsIntoInspectie = "2" AndAlso .txtLocatiePlaats.Text.Trim = "") Then
								.txtLocatiePlaats.Text = gsRALVORIAGeneral.GetDataField("plaats", drRow)
							End If
						End With
					Else
						' Outside OPENPROJECT the address goes to the globals with no question
						' asked, overwriting earlier values.
						gsLocationStreet = gsRALVORIAGeneral.GetDataField("straat", drRow)
						gsLocationNumber = gsRALVORIAGeneral.GetDataField("huisnummer", drRow)
						gsLocationNumberLetter = gsRALVORIAGeneral.GetDataField("huisletter", drRow)
						gsLocationNumberAddition = gsRALVORIAGeneral.GetDataField("toevoeging", drRow)

						lsID = gsRALVORIAGeneral.GetDataField("postcode", drRow)
						If lsID <> "" Then
							If lsID.Length > 4 Then
								If lsID.Substring(4, 1) <> " " Then
									lsID = lsID.Substring(0, 4) + " " + lsID.Substring(4)
								End If
							End If
						End If
						POSTCODE = lsID

						WOONPLAATS = gsRALVORIAGeneral.GetDataField("plaats", drRow)

					End If
				End If
			End If
		End If
		dsData = Nothing

		Return Nothing

	End Function
	''' <summary>
	''' Uses the same first-row matching pattern as the address lookup, on tables VelsaviaZaak and
	''' LocatieItem keyed by velsaviaZaak_id. It stores activeringscode in gsLAVSActiveringscode
	''' only outside OPENPROJECT. ReplaceExistingData is always False and the return value is always
	''' Nothing.
	''' </summary>
	Public Function LAVSGetActiveringscode(ByVal XMLFile As String, ByVal lsMode As String,
											 ByRef ReplaceExistingData As Boolean) As String

		ReplaceExistingData = False

		Dim dsData As DataSet

		If Not OpenDataSet(XMLFile, dsData) Then
			Return Nothing
		End If
		If IsNothing(dsData) Then
			Return Nothing
		End If

		Dim drRow As DataRow
		Dim dtTable As DataTable = Nothing
		Dim dtTableLocatie As DataTable = Nothing

		Dim lsID As String

		Try
			dtTableLocatie = dsData.Tables.Item("VelsaviaZaak")
			dtTable = dsData.Tables.Item("LocatieItem")
		Catch ex As Exception
		End Try

		If Not IsNothing(dtTable) AndAlso Not IsNothing(dtTableLocatie) Then
			If dtTable.Rows.Count > 0 Then

				Dim lsFound As String = ""
				Try
					drRow = dtTableLocatie.Rows(0)
					lsFound = gsRALVORIAGeneral.GetDataField("velsaviaZaak_id", drRow)
				Catch ex As Exception
				End Try
				drRow = Nothing

				For liteller = 0 To dtTable.Rows.Count - 1
					drRow = Nothing
					lsID = ""
					Try
						drRow = dtTable.Rows.Item(liteller)
						lsID = gsRALVORIAGeneral.GetDataField("velsaviaZaak_id", drRow)
						If lsID = lsFound Then
							Exit For
						Else
							drRow = Nothing
						End If
					Catch ex As Exception
					End Try
				Next
				If Not IsNothing(drRow) Then
					If lsMode <> "OPENPROJECT" Then
						gsLAVSActiveringscode = gsRALVORIAGeneral.GetDataField("activeringscode", drRow)
					End If
				End If
			End If
		End If
		dsData = Nothing

		Return Nothing

	End Function
	''' <summary>
	''' Does the same address lookup and filling as LAVSGetAddressOfLocation. As a Sub it ends
	''' without a result on Cancel, and it reports no replace choice to the caller.
	''' </summary>
	Public Sub LAVSGetInGebruik(ByVal XMLFile As String, ByVal lsMode As String)

		Dim dsData As DataSet

		If Not OpenDataSet(XMLFile, dsData) Then
			Return
		End If
		If IsNothing(dsData) Then
			Return
		End If

		Dim drRow As DataRow
		Dim dtTable As DataTable = Nothing
		Dim dtTableLocatie As DataTable = Nothing

		Dim lsID As String

		Try
			dtTableLocatie = dsData.Tables.Item("locatie")
			dtTable = dsData.Tables.Item("adres")
		Catch ex As Exception
		End Try

		If Not IsNothing(dtTable) AndAlso Not IsNothing(dtTableLocatie) Then
			If dtTable.Rows.Count > 0 Then

				Dim lsFound As String = ""
				Try
					drRow = dtTableLocatie.Rows(0)
					lsFound = gsRALVORIAGeneral.GetDataField("locatie_id", drRow)
				Catch ex As Exception
				End Try
				drRow = Nothing

				For liteller = 0 To dtTable.Rows.Count - 1
					drRow = Nothing
					lsID = ""
					Try
						drRow = dtTable.Rows.Item(liteller)
						lsID = gsRALVORIAGeneral.GetDataField("locatie_id", drRow)
						If lsID = lsFound Then
							Exit For
						Else
							drRow = Nothing
						End If
					Catch ex As Exception
					End Try
				Next
				If Not IsNothing(drRow) Then
					If lsMode = "OPENPROJECT" Then
						Dim lsIntoInspectie As String = "2"
						With frmInspectie
							If Not (.txtLocatieStreet.Text.Trim = "" AndAlso .txtLocatiePlaats.Text.Trim = "" AndAlso
								.txtNumber.Text.Trim = "" AndAlso .txtNumberLetter.Text.Trim = "" AndAlso
								.txtNumberAddition.Text.Trim = "") OrElse .txtLocatiePostcode.Text.Trim <> "" Then
								Select Case MsgBox(TEKST(4183), vbYesNoCancel + vbQuestion + vbDefaultButton2, gsSoftwareNaam)
									Case DialogResult.Cancel
										Return
									Case DialogResult.Yes
										lsIntoInspectie = "1"
								End Select
							End If

							If lsIntoInspectie = "1" OrElse (lsIntoInspectie = "2" AndAlso .txtLocatieStreet.Text.Trim = "") Then
								.txtLocatieStreet.Text = gsRALVORIAGeneral.GetDataField("straat", drRow)
							End If
							If lsIntoInspectie = "1" OrElse (lsIntoInspectie = "2" AndAlso .txtNumber.Text.Trim = "") Then
								.txtNumber.Text = gsRALVORIAGeneral.GetDataField("huisnummer", drRow)
							End If
							If lsIntoInspectie = "1" OrElse (lsIntoInspectie = "2" AndAlso .txtNumberLetter.Text.Trim = "") Then
								.txtNumberLetter.Text = gsRALVORIAGeneral.GetDataField("huisletter", drRow)
							End If
							If lsIntoInspectie = "1" OrElse (lsIntoInspectie = "2" AndAlso .txtNumberAddition.Text.Trim = "") Then
								.txtNumberAddition.Text = gsRALVORIAGeneral.GetDataField("toevoeging", drRow)
							End If
							If lsIntoInspectie = "1" OrElse (lsIntoInspectie = "2" AndAlso .txtLocatiePostcode.Text.Trim = "") Then
								lsID = gsRALVORIAGeneral.GetDataField("postcode", drRow)
								If lsID <> "" Then
									If lsID.Length > 4 Then
										If lsID.Substring(4, 1) <> " " Then
											lsID = lsID.Substring(0, 4) + " " + lsID.Substring(4)
										End If
									End If
								End If
								.txtLocatiePostcode.Text = lsID
							End If
							If lsIntoInspectie = "1" OrElse (lsIntoInspectie = "2" AndAlso .txtLocatiePlaats.Text.Trim = "") Then
								.txtLocatiePlaats.Text = gsRALVORIAGeneral.GetDataField("plaats", drRow)
							End If
						End With
					Else
						gsLocationStreet = gsRALVORIAGeneral.GetDataField("straat", drRow)
						gsLocationNumber = gsRALVORIAGeneral.GetDataField("huisnummer", drRow)
						gsLocationNumberLetter = gsRALVORIAGeneral.GetDataField("huisletter", drRow)
						gsLocationNumberAddition = gsRALVORIAGeneral.GetDataField("toevoeging", drRow)

						lsID = gsRALVORIAGeneral.GetDataField("postcode", drRow)
						If lsID <> "" Then
							If lsID.Length > 4 Then
								If lsID.Substring(4, 1) <> " " Then
									lsID = lsID.Substring(0, 4) + " " + lsID.Substring(4)
								End If
							End If
						End If
						POSTCODE = lsID

						WOONPLAATS = gsRALVORIAGeneral.GetDataField("plaats", drRow)

					End If
				End If
			End If
		End If
		dsData = Nothing

	End Sub
	''' <summary>
	''' Finds the client name for the current case. It tries OrigineleOpdrachtgeverBedrijf
	''' (organisatienaam) first and Opdrachtgever (naam) second. A row matches when its
	''' inventarisaties_Id equals that of an Inventarisaties row whose Id is the case number:
	''' gsLAVSZaaknummer in mode "NEW", or the form's case number otherwise. The first match ends
	''' the search.
	''' </summary>
	Public Sub LAVSGetOpdrachtgever(ByVal XMLFile As String, ByVal lsMode As String,
											 ByRef ReplaceExistingData As Boolean)

		Dim dsData As DataSet

		If Not OpenDataSet(XMLFile, dsData) Then
			Return
		End If
		If IsNothing(dsData) Then
			Return
		End If

		Dim drRow As DataRow
		Dim dtTable As DataTable = Nothing
		Dim dtTableIdentificatie As DataTable = Nothing

		Dim lsID As String

		Try
			dtTableIdentificatie = dsData.Tables.Item("Inventarisaties")
		Catch ex As Exception
		End Try
		Try
			dtTable = dsData.Tables.Item("OrigineleOpdrachtgeverBedrijf")
		Catch ex As Exception
		End Try

		If dtTable IsNot Nothing Then
			If dtTableIdentificatie IsNot Nothing Then
				If dtTable.Rows.Count > 0 Then
					If dtTableIdentificatie.Rows.Count > 0 Then
						drRow = Nothing
						For liteller = 0 To dtTable.Rows.Count - 1
							drRow = Nothing
							lsID = ""
							Try
								drRow = dtTable.Rows.Item(liteller)
								lsID = gsRALVORIAGeneral.GetDataField("inventarisaties_Id", drRow)
								Dim lsOpdrachtgeverNaam As String = gsRALVORIAGeneral.GetDataField("organisatienaam", drRow)
								For liteller2 = 0 To dtTableIdentificatie.Rows.Count
									Dim lsIdentificatieId As String = ""
									Dim lsZaaknr As String = ""
									Try
										Dim drRowId As DataRow = dtTableIdentificatie.Rows.Item(liteller2)
										lsIdentificatieId = gsRALVORIAGeneral.GetDataField("inventarisaties_Id", drRowId)
										lsZaaknr = gsRALVORIAGeneral.GetDataField("Id", drRowId)
									Catch ex As Exception
									End Try
									' Both the link ID and the case number must match. Which case
									' number is used depends on whether the mode is "NEW".
									If lsID = lsIdentificatieId AndAlso
												((lsMode = "NEW" And lsZaaknr = gsLAVSZaaknummer) OrElse
												 (lsMode <> "NEW" And lsZaaknr = frmInspectie.txtLAVSZaaknummerProject.Text)) Then
										' "NEW" sets the global name. Other modes write to the
										' form field only when replacing, or when that field is
										' still empty.
										If lsMode = "NEW" Then
											gsOpdrachtgeverNaam = lsOpdrachtgeverNaam
										Else
											If ReplaceExistingData OrElse
													(Not ReplaceExistingData And frmInspectie.txtOpdrachtgeverNaam.Text = "") Then
												frmInspectie.txtOpdrachtgeverNaam.Text = lsOpdrachtgeverNaam
											End If
										End If
										dsData = Nothing
										Return
									End If
								Next
							Catch ex As Exception
							End Try
						Next
					End If
				End If
			End If
		End If

		' This second table is reached only when the first produced no match. It is searched with
		' the same rules.
		Try
			dtTable = dsData.Tables.Item("Opdrachtgever")
		Catch ex As Exception
		End Try

		If dtTable IsNot Nothing Then
			If dtTableIdentificatie IsNot Nothing Then
				If dtTable.Rows.Count > 0 Then
					If dtTableIdentificatie.Rows.Count > 0 Then
						drRow = Nothing
						For liteller = 0 To dtTable.Rows.Count - 1
							drRow = Nothing
							lsID = ""
							Try
								drRow = dtTable.Rows.Item(liteller)
								lsID = gsRALVORIAGeneral.GetDataField("inventarisaties_Id", drRow)
								Dim lsOpdrachtgeverNaam As String = gsRALVORIAGeneral.GetDataField("naam", drRow)
								For liteller2 = 0 To dtTableIdentificatie.Rows.Count
									Dim lsIdentificatieId As String = ""
									Dim lsZaaknr As String = ""
									Try
										Dim drRowId As DataRow = dtTableIdentificatie.Rows.Item(liteller2)
										lsIdentificatieId = gsRALVORIAGeneral.GetDataField("inventarisaties_Id", drRowId)
										lsZaaknr = gsRALVORIAGeneral.GetDataField("Id", drRowId)
									Catch ex As Exception
									End Try
									If lsID = lsIdentificatieId AndAlso
												((lsMode = "NEW" And lsZaaknr = gsLAVSZaaknummer) OrElse
												 (lsMode <> "NEW" And lsZaaknr = frmInspectie.txtLAVSZaaknummerProject.Text)) Then
										If lsMode = "NEW" Then
											gsOpdrachtgeverNaam = lsOpdrachtgeverNaam
										Else
											If ReplaceExistingData OrElse
													(Not ReplaceExistingData And frmInspectie.txtOpdrachtgeverNaam.Text = "") Then
												frmInspectie.txtOpdrachtgeverNaam.Text = lsOpdrachtgeverNaam
											End If
										End If
										dsData = Nothing
										Return
									End If
								Next
							Catch ex As Exception
							End Try
						Next
					End If
				End If
			End If
		End If

		dsData = Nothing

	End Sub
	''' <summary>
	''' Moves every file from the given folder and its subfolders, flattened, into the project's
	''' LAVS_Data folder. Files with the same name overwrite each other, so the last one copied
	''' remains. Each file is copied and then deleted; a failed copy leaves its source in place.
	''' Finally the source folder is removed, which succeeds only if it is empty.
	''' </summary>
	Public Sub LAVSPlaceReceivedDataInFolder(ByVal lsLAVSDataFolder As String)

		If Not IO.Directory.Exists(gsDirProjectAktueel + "LAVS_Data\") Then
			Try
				IO.Directory.CreateDirectory(gsDirProjectAktueel + "LAVS_Data\")
			Catch ex As Exception
			End Try
		End If
		If IO.Directory.Exists(gsDirProjectAktueel + "LAVS_Data\") Then
			Dim di As New IO.DirectoryInfo(lsLAVSDataFolder)
			Dim aryFi As IO.FileInfo() = di.GetFiles("*.*", IO.SearchOption.AllDirectories)
			If aryFi.Length > 0 Then
				For liteller = 1 To aryFi.Length
					Try
						' The attributes are reset to Normal first, so read-only files can still
						' be deleted after copying.
						IO.File.SetAttributes(aryFi(liteller - 1).FullName, IO.FileAttributes.Normal)
					Catch ex As Exception
					End Try
					Try
						IO.File.Copy(aryFi(liteller - 1).FullName, gsDirProjectAktueel + "LAVS_Data\" + aryFi(liteller - 1).Name, True)
						IO.File.Delete(aryFi(liteller - 1).FullName)
					Catch ex As Exception
					End Try
				Next
			End If
		End If
		Try
			IO.Directory.Delete(lsLAVSDataFolder, False)
		Catch ex As Exception
		End Try

	End Sub
	''' <summary>
	''' Reads the first row of the Complex table. It returns "1" when that table has rows and "2"
	''' when not, "" when the file fails to load, and "CANCEL" on cancel. Mode ISCOMPLEX only
	''' checks. ADDDATANEW writes gs4Records and gs6Records and rebuilds gs3Records. GETADRESSES
	''' fills ComplexData only. Other modes offer to fill the form's complex fields and then append
	''' addresses to gs3Records.
	''' </summary>
	Public Function GetComplexInfoFromLAVSData(ByVal Mode As String, ByVal XMLFile As String,
											   ByRef ComplexData As BRABEVIO.BRABEVIO_Export.LAVSImportComplexData,
											   ByRef ReplaceExistingData As Boolean) As String

		Dim lsResult As String = ""
		ReplaceExistingData = False

		Dim dsData As DataSet

		If Not OpenDataSet(XMLFile, dsData) Then
			Return ""
		End If
		If IsNothing(dsData) Then
			Return ""
		End If

		Dim drRow As DataRow
		Dim dtTable As DataTable = Nothing

		Dim lsID As String
		Dim lsGetal As String

		Dim lsPlaats As String
		Dim lsPostcode As String
		Dim lsComplexRijId As String

		Try
			dtTable = dsData.Tables.Item("Complex")
		Catch ex As Exception
		End Try

		If IsNothing(dtTable) OrElse dtTable.Rows.Count <= 0 Then
			lsResult = "2"
		Else
			lsResult = "1"
			If Not Mode = "ISCOMPLEX" Then

				' The address count is reset. Addresses are stored from index 1 upward, as in the
				' other record arrays.
				ComplexData.NrAddresses = 0

				drRow = Nothing
				lsID = ""
				For liteller = 0 To dtTable.Rows.Count - 1
					lsID = ""
					Try
						drRow = dtTable.Rows.Item(liteller)
						ComplexData.ComplexID = gsRALVORIAGeneral.GetDataField("ComplexId", drRow)
						ComplexData.ComplexNaam = gsRALVORIAGeneral.GetDataField("ComplexNaam", drRow)
						ComplexData.LocatieAanduiding = gsRALVORIAGeneral.GetDataField("LocatieAanduiding", drRow)
						' The row's Complex_id links AdresseerbareDelen and Complexdeel rows to
						' this complex.
						lsComplexRijId = gsRALVORIAGeneral.GetDataField("Complex_id", drRow)
					Catch ex As Exception
					End Try
					Dim dtTableComplex As DataTable = Nothing
					Try
						dtTableComplex = dsData.Tables.Item("AdresseerbareDelen")
					Catch ex As Exception
					End Try
					Dim dtTableAdres As DataTable = Nothing
					Try
						dtTableAdres = dsData.Tables.Item("Adres")
					Catch ex As Exception
					End Try
					Dim dtTableComplexdeel As DataTable = Nothing
					Try
						dtTableComplexdeel = dsData.Tables.Item("Complexdeel")
					Catch ex As Exception
					End Try
					If Not IsNothing(dtTableComplex) AndAlso dtTableComplex.Rows.Count > 0 Then
						Dim lsAdresseerbaardeelId As String
						Dim lsComplexId As String

						If Not IsNothing(dtTableAdres) AndAlso dtTableAdres.Rows.Count > 0 Then

							' An Adres row is added once when some AdresseerbareDelen row has the
							' same adresseerbareDelen_Id and this complex's complex_Id. Exit For
							' stops a second match from adding it twice.
							For liteller3 = 0 To dtTableAdres.Rows.Count - 1

								drRow = dtTableAdres.Rows.Item(liteller3)
								lsID = gsRALVORIAGeneral.GetDataField("adresseerbareDelen_Id", drRow)
								If lsID <> "" Then

									For liteller2 = 0 To dtTableComplex.Rows.Count - 1
										Dim drRow2 As DataRow = dtTableComplex.Rows.Item(liteller2)
										lsAdresseerbaardeelId = gsRALVORIAGeneral.GetDataField("adresseerbareDelen_Id", drRow2)
										lsComplexId = gsRALVORIAGeneral.GetDataField("complex_Id", drRow2)
										If lsAdresseerbaardeelId = lsID AndAlso lsComplexId = lsComplexRijId Then
											ComplexData.NrAddresses += 1
											ReDim Preserve ComplexData.Addresses(ComplexData.NrAddresses)
											ComplexData.Addresses(ComplexData.NrAddresses).Type = "Address"
											ComplexData.Addresses(ComplexData.NrAddresses).Straat = gsRALVORIAGeneral.GetDataField("straat", drRow)
											ComplexData.Addresses(ComplexData.NrAddresses).Huisnummer = gsRALVORIAGeneral.GetDataField("huisnummer", drRow)
											ComplexData.Addresses(ComplexData.NrAddresses).Huisletter = gsRALVORIAGeneral.GetDataField("huisletter", drRow)
											ComplexData.Addresses(ComplexData.NrAddresses).Toevoeging = gsRALVORIAGeneral.GetDataField("toevoeging", drRow)
											lsGetal = gsRALVORIAGeneral.GetDataField("postcode", drRow)
											If lsGetal <> "" Then
												If lsGetal.Length > 4 Then
													If lsGetal.Substring(4, 1) <> " " Then
														lsGetal = lsGetal.Substring(0, 4) + " " + lsGetal.Substring(4)
													End If
												End If
											End If
											ComplexData.Addresses(ComplexData.NrAddresses).postcode = lsGetal
											ComplexData.Addresses(ComplexData.NrAddresses).plaats = gsRALVORIAGeneral.GetDataField("plaats", drRow)

											' The first non-empty place and postcode among the
											' addresses become the complex's place and postcode.
											If lsPlaats = "" And ComplexData.Addresses(ComplexData.NrAddresses).plaats <> "" Then
												lsPlaats = ComplexData.Addresses(ComplexData.NrAddresses).plaats
											End If
											If lsPostcode = "" And ComplexData.Addresses(ComplexData.NrAddresses).postcode <> "" Then
												lsPostcode = ComplexData.Addresses(ComplexData.NrAddresses).postcode
											End If

											Exit For

										End If
									Next

								End If
							Next

						End If

						If Not IsNothing(dtTableComplexdeel) AndAlso dtTableComplexdeel.Rows.Count > 0 Then

							' Complex parts of this complex are added as type "Complexdeel".
							' deelNaam goes into Straat and toelichting into plaats.
							For liteller2 = 0 To dtTableComplexdeel.Rows.Count - 1

								Dim drRow2 As DataRow = dtTableComplexdeel.Rows.Item(liteller2)

								lsComplexId = gsRALVORIAGeneral.GetDataField("complex_Id", drRow2)
								If lsComplexId <> "" Then
									If lsComplexId = lsComplexRijId Then
										ComplexData.NrAddresses += 1
										ReDim Preserve ComplexData.Addresses(ComplexData.NrAddresses)
										ComplexData.Addresses(ComplexData.NrAddresses).Type = "Complexdeel"
										ComplexData.Addresses(ComplexData.NrAddresses).Straat = gsRALVORIAGeneral.GetDataField("deelNaam", drRow2)
										ComplexData.Addresses(ComplexData.NrAddresses).plaats = gsRALVORIAGeneral.GetDataField("toelichting", drRow2)
									End If
								End If

							Next

						End If

						' "2" fills only empty form fields. "1", chosen with Yes, replaces them
						' and later rebuilds gs3Records.
						Dim lsUseData As String = "2"
						If Mode = "ADDDATANEW" Then
							' The complex record layout is "4|name|location
							' description||place|postcode|ComplexID|".
							gs4Records = "4" + "|"
							gs4Records += ComplexData.ComplexNaam + "|"
							gs4Records += ComplexData.LocatieAanduiding + "|"
							gs4Records += "" + "|"
							gs4Records += lsPlaats + "|"
							gs4Records += lsPostcode + "|"
							gs4Records += ComplexData.ComplexID + "|"

							' gs6Records is reset to a single record, "6|1|Algemeen|".
							giNr6Records = 1
							ReDim Preserve gs6Records(giNr6Records)
							gs6Records(giNr6Records) = "6" + "|" + "1" + "|" + "Algemeen" + "|"
						Else

							If Mode = "GETADRESSES" Then
								GoTo ContinueAndRead
							End If
							With frmInspectie
								' The question is asked when any complex field holds text or the
								' address list has entries. Cancel returns "CANCEL" before
								' anything is written.
								If Not (.txtComplexName.Text.Trim = "" AndAlso .txtComplexAddressDescription.Text.Trim = "" AndAlso
									.txtComplexPlace.Text.Trim = "" AndAlso .txtComplexZip.Text.Trim = "" AndAlso
									.txtComplexCode1.Text.Trim = "") OrElse .lstComplexAddresses.Items.Count > 0 Then

									Select Case MsgBox(TEKST(4183), vbYesNoCancel + vbQuestion + vbDefaultButton2, gsSoftwareNaam)
										Case DialogResult.Cancel
											Return "CANCEL"
										Case DialogResult.Yes
											lsUseData = "1"
											ReplaceExistingData = True
									End Select
								End If

								If lsUseData = "1" OrElse (lsUseData = "2" AndAlso .txtComplexName.Text.Trim = "") Then
									.txtComplexName.Text = ComplexData.ComplexNaam
								End If
								If lsUseData = "1" OrElse (lsUseData = "2" AndAlso .txtComplexAddressDescription.Text.Trim = "") Then
									.txtComplexAddressDescription.Text = ComplexData.LocatieAanduiding
								End If
								If lsUseData = "1" OrElse (lsUseData = "2" AndAlso .txtComplexPlace.Text.Trim = "") Then
									.txtComplexPlace.Text = lsPlaats
								End If
								If lsUseData = "1" OrElse (lsUseData = "2" AndAlso .txtComplexZip.Text.Trim = "") Then
									.txtComplexZip.Text = lsPostcode
								End If
								If lsUseData = "1" OrElse (lsUseData = "2" AndAlso .txtComplexCode1.Text.Trim = "") Then
									.txtComplexCode1.Text = ComplexData.ComplexID
								End If

							End With
						End If

ContinueAndRead:
						Dim lsnieuwmomentid As String = "|"
						' GETADRESSES never writes gs3Records. A new project, or a replace while
						' the project is open, starts from an empty array.
						If ComplexData.NrAddresses > 0 AndAlso Not Mode = "GETADRESSES" Then
							If Mode = "ADDDATANEW" OrElse (Mode = "PROJECTISOPEN" AndAlso lsUseData = "1") Then
								giNr3Records = 0
								ReDim gs3Records(giNr3Records)
							End If
							For liteller4 = 1 To ComplexData.NrAddresses
								Dim blDoen As Boolean = True
								' When appending, each candidate is compared as a prefix against
								' existing records. The prefix runs from the type code through
								' plaats, so the sort key, flag and moment ID are left out of the
								' duplicate check.
								If Not Mode = "ADDDATANEW" AndAlso (Not Mode = "PROJECTISOPEN" OrElse lsUseData <> "1") Then
									If giNr3Records > 0 Then
										With ComplexData.Addresses(liteller4)
											Dim lsWaarden As String
											If .Type = "Complexdeel" Then
												lsWaarden = "3|"
												lsWaarden += "2|"
												lsWaarden += .Straat + "|"
												lsWaarden += "" + "|"
												lsWaarden += "" + "|"
												lsWaarden += "" + "|"
												lsWaarden += "" + "|"
												lsWaarden += "" + "|"
												lsWaarden += .plaats + "|"
											Else
												lsWaarden = "3|"
												lsWaarden += "1|"
												lsWaarden += .Straat + "|"
												lsWaarden += .Huisnummer + "|"
												lsWaarden += .Huisletter + "|"
												lsWaarden += .Toevoeging + "|"
												lsWaarden += .postcode + "|"
												lsWaarden += .plaats + "|"
											End If
											For liteller3 = 1 To giNr3Records
												If gs3Records(liteller3).StartsWith(lsWaarden) Then
													blDoen = False
													Exit For
												End If
											Next
										End With
									End If
								End If

								If blDoen Then
									giNr3Records = giNr3Records + 1
									ReDim Preserve gs3Records(giNr3Records)
									gs3Records(giNr3Records) = "3" + "|"
									With ComplexData.Addresses(liteller4)
										' A complex part is written as
										' "3|2|name||||||description||Deel_n|". n is the record's
										' own index, so the fourth record gets "Deel_4".
										If .Type = "Complexdeel" Then
											gs3Records(giNr3Records) += "2" + "|"
											gs3Records(giNr3Records) += .Straat + "|"
											gs3Records(giNr3Records) += "" + "|"
											gs3Records(giNr3Records) += "" + "|"
											gs3Records(giNr3Records) += "" + "|"
											gs3Records(giNr3Records) += "" + "|"
											gs3Records(giNr3Records) += "" + "|"
											gs3Records(giNr3Records) += .plaats + "|"
											gs3Records(giNr3Records) += "" + "|"
											lsGetal = "Deel_" + giNr3Records.ToString
											gs3Records(giNr3Records) += lsGetal + "|"
										Else
											' An address is written as
											' "3|1|street|number|letter|addition|postcode|place|||sortkey|".
											gs3Records(giNr3Records) += "1" + "|"
											gs3Records(giNr3Records) += .Straat + "|"
											gs3Records(giNr3Records) += .Huisnummer + "|"
											gs3Records(giNr3Records) += .Huisletter + "|"
											gs3Records(giNr3Records) += .Toevoeging + "|"
											gs3Records(giNr3Records) += .postcode + "|"
											gs3Records(giNr3Records) += .plaats + "|"
											gs3Records(giNr3Records) += "" + "|"
											gs3Records(giNr3Records) += "" + "|"
											' Sort key built from postcode without spaces, house
											' number padded to three digits and letter: "1234 AB",
											' "5", "A" gives "1234AB005A". Huisnummer is read by
											' its leading digits, so an empty one gives "000".
											lsGetal = .postcode.Replace(" ", "") +
												Format(CInt(Val(.Huisnummer)), "000") + .Huisletter
											gs3Records(giNr3Records) += lsGetal + "|"
										End If
									End With

									' Each record ends with "1" and a moment ID.
									gs3Records(giNr3Records) += "1" + "|"
									' The moment ID is yyyyMMddHHmmssff (16 characters, to
									' hundredths of a second). If the value was already used in
									' this call, the loop waits 100 ms and tries again.
									' lsnieuwmomentid holds "|id1|id2|", so IndexOf only matches
									' whole IDs.
									Do
										lsGetal = Format(Now, "yyyyMMddHHmmssff")
										If lsnieuwmomentid.IndexOf("|" + lsGetal + "|") < 0 Then Exit Do
										System.Threading.Thread.Sleep(100)
									Loop
									lsnieuwmomentid += lsGetal + "|"
									gs3Records(giNr3Records) += lsGetal + "|"
								End If
							Next
						End If

					End If
					' Only the first Complex row is processed.
					Exit For
				Next
			End If
		End If

		' Address records are sorted with SortAddressesInComplex whenever any exist, except in
		' ISCOMPLEX mode.
		If giNr3Records > 0 Then
			If Not Mode = "ISCOMPLEX" Then
				gsRALVORIAAsbestos.SortAddressesInComplex(giNr3Records, gs3Records)
			End If
		End If

		dsData = Nothing
		Return lsResult

	End Function

	''' <summary>
	''' Shows the received files in LAVS_Data in a dialog, then moves the folder's top-level files
	''' into LAVS_Data\Received, except &lt;project number&gt;.xml. It returns False when the folder
	''' holds fewer than two files, and True otherwise, including when nothing needs showing. In
	''' mode OPENPROJECT it then refreshes the form's sources, notes, photos and drawings.
	''' </summary>
	Public Function LAVSProcessReceivedFiles(ByVal lsMode As String, ByRef ReplaceExistingData As Boolean, ByVal IndexForm As Integer) As Boolean

		Dim lsPad As String = IO.Path.GetDirectoryName(gsDirProjectAktueel + "LAVS_Data\")
		Dim dirs As New IO.DirectoryInfo(lsPad)
		Dim aryFi As IO.FileInfo() = dirs.GetFiles("*.*", IO.SearchOption.TopDirectoryOnly)

		Dim loBinaries As LAVSOntvangenBijlagen

		If IsNothing(aryFi) OrElse aryFi.Length < 2 Then
			Return False
		End If

		Dim liFiles As Integer = 0
		Dim laBestanden(-1) As LAVSProcessReceivedFiles_Structure

		' Pass 1 collects files that are not images or drawings and pass 2 collects those that
		' are, so documents are listed first. XML files and files already present in
		' LAVS_Data\Processed are skipped in both passes.
		For teller2 = 1 To 2
			For teller = 0 To aryFi.Length - 1
				Dim lbBewaar As Boolean = True
				If teller2 = 2 Then
					If (aryFi(teller).Extension.ToLower <> ".jpg" And
						aryFi(teller).Extension.ToLower <> ".jpeg" And aryFi(teller).Extension.ToLower <> ".png" And
						aryFi(teller).Extension.ToLower <> ".tiff" And aryFi(teller).Extension.ToLower <> ".eps" And
								aryFi(teller).Extension.ToLower <> ".dwg" And
						aryFi(teller).Extension.ToLower <> ".dxf") Then
						lbBewaar = False
					End If
				Else
					If teller2 = 1 Then
						If (aryFi(teller).Extension.ToLower = ".jpg" Or
							aryFi(teller).Extension.ToLower = ".jpeg" Or aryFi(teller).Extension.ToLower = ".png" Or
							aryFi(teller).Extension.ToLower = ".tiff" Or aryFi(teller).Extension.ToLower = ".eps" Or
							aryFi(teller).Extension.ToLower = ".dwg") OrElse aryFi(teller).Extension.ToLower = ".dxf" Then
							lbBewaar = False
						End If
					End If
				End If
				If aryFi(teller).Extension.ToLower = ".xml" Then
					lbBewaar = False
				End If
				If System.IO.File.Exists(gsDirProjectAktueel + "LAVS_Data\Processed\" + aryFi(teller).Name) Then
					lbBewaar = False
				End If
				If lbBewaar Then
					liFiles += 1
					ReDim Preserve laBestanden(liFiles)
					Dim lsBestand As String = aryFi(teller).Name
					' Met eventueel weer verwijderen van LAVS toegevoegde datum
					Dim lsDate As String = lsBestand
					' The text after the last underscore is treated as the LAVS date and removed
					' from the shown name. For example, "plan_123.pdf" shows as "plan.pdf" with
					' date "123", while FullName keeps "plan_123.pdf".
					Dim liFind As Integer = lsDate.LastIndexOf("_")
					If liFind > -1 Then
						lsDate = lsDate.Substring(liFind + 1)
						lsDate = lsDate.Substring(0, lsDate.Length - aryFi(teller).Extension.Length)
						lsBestand = lsBestand.Substring(0, lsBestand.LastIndexOf("_"))
						lsBestand += aryFi(teller).Extension
					End If
					laBestanden(liFiles).Name = lsBestand
					laBestanden(liFiles).Extension = aryFi(teller).Extension
					laBestanden(liFiles).FullName = aryFi(teller).Name
					laBestanden(liFiles).DateInLAVS = lsDate
				End If
			Next
		Next

		' When no file qualifies, the function returns True without showing the dialog or moving
		' files.
		If liFiles < 1 Then
			Return True
		End If

		loBinaries = New LAVSOntvangenBijlagen()
		With loBinaries
			' Breedte
			Dim liWidth As Double = frmHoofdmenu.Width - 150

			' The dialog is first sized from the chosen screen, then from the main menu when that
			' works. liWidth then sets the column widths.
			Dim loSchermGrenzen As Rectangle = Screen.AllScreens(IndexForm).Bounds
			.Width = loSchermGrenzen.Width - 50
			.Height = loSchermGrenzen.Height - 140

			liWidth = .Width - 50
			Try
				.Width = frmHoofdmenu.Width - 50
				.Height = frmHoofdmenu.Height - 140
				liWidth = frmHoofdmenu.Width - 80
			Catch ex As Exception
			End Try

			.Text = gsRALVORIAGeneral.SetText(4190, TEKSTEN(4190), gsShowTranslationNumbers)
			.lblQuestion.Text = gsRALVORIAGeneral.SetText(4191, TEKSTEN(4191), gsShowTranslationNumbers)
			.lblQuestion.Width = .Width - 20

			.lblSelectieVerwerkenAls.Text = gsRALVORIAGeneral.SetText(4198, TEKSTEN(4198), gsShowTranslationNumbers)
			.cmbSelectieVerwerkenAls.ContextMenuStrip = frmHoofdmenu.ctxMenuEmpty
			With .cmbSelectieVerwerkenAls.Items
				.Clear()

				.Add(TEKST(4186))
				.Add(TEKST(4187))
				.Add(TEKST(4188))
				' The fourth processing option is offered only when the drawings tab is shown.
				If IniFileShowHide.GetString("ShowTab", "TekeningenProject", gsShowHideTabsDefault(20)) = "1" Then
					.Add(TEKST(4189))
				End If

			End With
			' The processing controls start disabled in this setup.
			.cmbSelectieVerwerkenAls.Enabled = False
			.lblSelectieVerwerkenAls.Enabled = False
			.btnSelectieVerwerkenAls.Enabled = False
			Dim loToolTip As New ToolTip
			loToolTip.SetToolTip(.btnSelectieVerwerkenAls, gsRALVORIAGeneral.SetText(4199, TEKSTEN(4199), gsShowTranslationNumbers))

			' Knop Sluiten
			.btnSluiten.Text = gsRALVORIAGeneral.SetText(4200, TEKSTEN(4200), gsShowTranslationNumbers)
			loToolTip.SetToolTip(.btnSluiten, gsRALVORIAGeneral.SetText(4201, TEKSTEN(4201), gsShowTranslationNumbers))

			If liFiles > 0 Then

				With .dgvLAVSOntvangenBijlagen
					.Rows.Clear()

					If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie Then
						.Font = gfFontInventarisatieGrid

						.RowTemplate.Height = gsRALVORIAAlgemeen.GetHeightDatagridRowFontSize(gfFontInventarisatieGrid)
						.Rows(0).Height = .RowTemplate.Height
						.ColumnHeadersHeight = .RowTemplate.Height + 3
						.Columns(loBinaries.btnInzien.Index).DefaultCellStyle.Font = New Font("Arial", 12, FontStyle.Regular)
					Else
						.RowTemplate.Height = 30
						.Rows(0).Height = 30
						.ColumnHeadersHeight = 33
						.Font = New Font("Arial", 12, FontStyle.Regular)
					End If
					.AllowUserToAddRows = False
					.AllowUserToDeleteRows = False
					.SelectionMode = DataGridViewSelectionMode.FullRowSelect
					.BorderStyle = BorderStyle.FixedSingle
					.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
					.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single

					.ShowEditingIcon = False
					.MultiSelect = False
					.Visible = True
					.BackgroundColor = SystemColors.Window

				End With
				' The check, name and date columns take 5%, 50% and 40% of the width that remains
				' after 30 pixels are reserved.
				liWidth = liWidth - 30

				With .dgvLAVSOntvangenBijlagen.Columns(.CheckToProcess.Index)
					.HeaderText = ""
					.ToolTipText = gsRALVORIAGeneral.SetText(4192, TEKSTEN(4192), gsShowTranslationNumbers)
					.Width = CInt(liWidth * 0.05)
					.Visible = True
					.ContextMenuStrip = loBinaries.ContextMenuStrip1
				End With

				With .dgvLAVSOntvangenBijlagen.Columns(.Bestandsnaam.Index)
					.HeaderText = gsRALVORIAGeneral.SetText(4193, TEKSTEN(4193), gsShowTranslationNumbers)
					.ToolTipText = gsRALVORIAGeneral.SetText(4194, TEKSTEN(4194), gsShowTranslationNumbers)
					.Width = CInt(liWidth * 0.5)
					.Visible = True
				End With

				With .dgvLAVSOntvangenBijlagen.Columns(.Datum.Index)
					.HeaderText = gsRALVORIAGeneral.SetText(4195, TEKSTEN(4195), gsShowTranslationNumbers)
					.ToolTipText = gsRALVORIAGeneral.SetText(4196, TEKSTEN(4196), gsShowTranslationNumbers)
					.Width = CInt(liWidth * 0.4)
					.Visible = True
				End With

				With .dgvLAVSOntvangenBijlagen.Columns(.btnInzien.Index)
					.HeaderText = ""
					.ToolTipText = gsRALVORIAGeneral.SetText(4197, TEKSTEN(4197), gsShowTranslationNumbers)
					.Width = 30
					.Visible = True
				End With

				With .dgvLAVSOntvangenBijlagen.Columns(.IndexInArray.Index)
					.Visible = False
				End With
				With .dgvLAVSOntvangenBijlagen.Columns(.BestandFull.Index)
					.Visible = False
				End With

				' IndexInArray holds the 1-based position in laBestanden. The hidden BestandFull
				' holds the file name on disk, including the date suffix.
				For i As Integer = 1 To liFiles
					.dgvLAVSOntvangenBijlagen.Rows.Add()
					With .dgvLAVSOntvangenBijlagen.Rows(.dgvLAVSOntvangenBijlagen.Rows.Count - 1)
						.Cells(loBinaries.Bestandsnaam.Index).Value = laBestanden(i).Name
						.Cells(loBinaries.Datum.Index).Value = laBestanden(i).DateInLAVS
						.Cells(loBinaries.IndexInArray.Index).Value = i
						.Cells(loBinaries.BestandFull.Index).Value = laBestanden(i).FullName
					End With
				Next
			End If
			' The dialog is modal. Files are moved only after it closes, and only when at least
			' two files are still there.
			.ShowDialog()

			' Alle bestanden verplaatsen
			Try
				lsPad = IO.Path.GetDirectoryName(gsDirProjectAktueel + "LAVS_Data\")
				dirs = New IO.DirectoryInfo(lsPad)
				aryFi = dirs.GetFiles("*.*", IO.SearchOption.TopDirectoryOnly)

				If Not IsNothing(aryFi) AndAlso Not aryFi.Length < 2 Then
					For teller = 0 To aryFi.Length - 1
						If aryFi(teller).Name.ToLower <> (frmInspectie.txtLAVSProjectnummer.Text.Trim + ".xml").ToLower Then
							If Not IO.Directory.Exists(gsDirProjectAktueel + "LAVS_Data\") Then
								Try
									IO.Directory.CreateDirectory(gsDirProjectAktueel + "LAVS_Data\")
								Catch ex As Exception
								End Try
							End If
							If Not IO.Directory.Exists(gsDirProjectAktueel + "LAVS_Data\Received\") Then
								Try
									IO.Directory.CreateDirectory(gsDirProjectAktueel + "LAVS_Data\Received\")
								Catch ex As Exception
								End Try
							End If
							If IO.Directory.Exists(gsDirProjectAktueel + "LAVS_Data\received\") Then
								Try
									IO.File.Copy(aryFi(teller).FullName, gsDirProjectAktueel + "LAVS_Data\Received\" + aryFi(teller).Name, True)
									IO.File.Delete(aryFi(teller).FullName)
								Catch ex As Exception
								End Try
							End If
						End If
					Next
				End If
			Catch ex As Exception
			End Try

			' In OPENPROJECT the form's lists are refilled so that files handled in the dialog
			' show up.
			If lsMode = "OPENPROJECT" Then
				frmInspectie.FillBronnenDeskresearch()
				frmInspectie.FillNotitiesAfspraken()
				Dim liFotosVulling As Integer = -1
				FotosOnFlowpanel.FillFotosProject(liFotosVulling, Nothing)
				frmInspectie.FillTekeningenProject()
			End If
			loToolTip.Dispose()
		End With
		loBinaries.Dispose()
		Return True

	End Function

	''' <summary>
	''' Holds one received file: the display name without the date suffix, the extension, the name
	''' on disk, and the date text taken from that name.
	''' </summary>
	Public Structure LAVSProcessReceivedFiles_Structure
		Dim Name As String
		Dim Extension As String
		Dim FullName As String
		Dim DateInLAVS As String
	End Structure

End Module

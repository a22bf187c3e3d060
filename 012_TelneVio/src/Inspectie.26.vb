' Handles several button, menu and control events of the Inspectie form. The GUID handler gets a
' GUID from gsGCSQRDownload for the location typed on the form and shows it in lblGUID. It then
' creates, prints or opens a QR sticker image kept as a .jpg in the current project folder; three
' buttons share this handler and are told apart by the sender's name. The import handler downloads
' project data by the number in txtLAVSProjectnummer and saves it in the project folder. It then
' fills the case number, the complex address lists and the client from the saved XML, and appends
' an IMPORTPROJECT record to gs41Records. The other handlers run the risk classification with data
' files from the selected investigation plan, gate mailing the planning, filter key input and mark
' sections of the form as changed.
Imports System.IO
Imports System.Threading
Imports BRABEVIO
Imports RALVORIA.Applications
Imports RALVORIA.Asbestos
Imports System.Media
Imports System.Data.OleDb

Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The three buttons are told apart by comparing sender.name case-insensitively. Refresh only
    ''' fetches a new GUID. Create always rebuilds the sticker image and opens it. Print builds the
    ''' image only when the .jpg is missing and then prints it. Create and Print first fetch a GUID
    ''' when lblGUID is still empty.
    ''' </summary>
    Private Sub btnGUID_Click(sender As System.Object, e As System.EventArgs) Handles btnGUIDCreateQRSticker.Click, _
            btnGUIDPrintQRSticker.Click, btnGUIDRefresh.Click
        ' After each GetGUIDQRDownload call, warning.Code is read to decide whether the returned
        ' GUID is accepted.
        Dim warning As RALVORIA_QRDownload_Functions.GetGUIDQRDownload_Result
        Dim sResult As String = ""
        Dim sProjectPath As String
        Dim iAantalBeschikbaar As Integer
        Dim ioIniFileConfig As RALVORIA.General.iniFile = Nothing
        Dim sTechniqueGUID As String
        Dim eLocation As RALVORIA_QRDownload_Functions.GetGuidQRDownload_Location
        ' Without the download object none of the three buttons does anything, and no message is
        ' shown.
        If IsNothing(gsGCSQRDownload) = True Then
            Exit Sub
        End If
        ' The same sticker path is used for creating, printing and opening. gsDirProjectAktueel is
        ' joined without a separator, so it must already end with one; for a project named X the
        ' file is X_QRCode.jpg in that folder.
        sProjectPath = gsDirProjectAktueel & gsProjnaam & "_" & "QRCode" & ".jpg"

        ' A GUID is fetched on Refresh, and also on Create or Print while lblGUID is empty, so the
        ' first Create or Print gets a GUID on its own.
        If sender.name.ToString.ToLower = "btnGUIDRefresh".ToLower Or lblGUID.Text = "" Then
            If sender.name.ToString.ToLower = "btnGUIDRefresh".ToLower Then
                ' Confirmation is only asked when an existing GUID would be replaced; answering No
                ' leaves the label and the sticker file unchanged.
                If lblGUID.Text <> "" Then
                    If MsgBox(TEKST(4156), MsgBoxStyle.Question + MsgBoxStyle.YesNo, gsSoftwareNaam) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
            End If
            ' iAantalBeschikbaar is fixed at 1, so the setting is always read from section
            ' QRCode1.
            iAantalBeschikbaar = 1
            ioIniFileConfig = New RALVORIA.General.iniFile(gsDirConfigCentraal & "ConfigAlgemeen.ini")
            ' A missing key gives "1".
            sTechniqueGUID = ioIniFileConfig.GetString("QRCode" & iAantalBeschikbaar, "GUIDTechnique", "1")

            ' Any value other than "2" is treated as "1", so only "2" turns on the second-attempt
            ' prompt below.
            If sTechniqueGUID <> "2" Then
                sTechniqueGUID = "1"
            End If

            ' For a complex only the address description and the place are sent; number, letter,
            ' addition and postcode are sent empty.
            If gbComplex = True Then
                eLocation.IsComplex = True
                eLocation.Street = txtComplexAddressDescription.Text
                eLocation.Number = ""
                eLocation.Letter = ""
                eLocation.Addition = ""
                eLocation.Postcode = ""
                eLocation.City = txtComplexPlace.Text

            Else
                eLocation.IsComplex = False
                eLocation.Street = txtLocatieStreet.Text
                eLocation.Number = txtNumber.Text
                eLocation.Letter = txtNumberLetter.Text
                eLocation.Addition = txtNumberAddition.Text
                eLocation.Postcode = txtLocatiePostcode.Text
                eLocation.City = txtLocatiePlaats.Text
            End If
            ' The first request always passes False as the last argument.
            sResult = gsGCSQRDownload.GetGUIDQRDownload(gsDirConfigCentraal & "ConfigAlgemeen.ini", warning, eLocation, _
                    txtOpdrachtgeverNaam.Text, False)
            If sTechniqueGUID = "2" Then
                ' With technique 2, a first call that neither succeeded nor reported TECHNIEK1 and
                ' returned an empty string lets the user retry with True. The retry overwrites
                ' both sResult and warning.
                If warning.Code <> RALVORIA_QRDownload_Functions.GetGUIDQRDownload_Type.SUCCES AndAlso warning.Code <> RALVORIA_QRDownload_Functions.GetGUIDQRDownload_Type.TECHNIEK1 AndAlso sResult = "" Then
                    If MsgBox(TEKST(4157), MsgBoxStyle.Question + MsgBoxStyle.YesNo, gsSoftwareNaam) = MsgBoxResult.Yes Then
                        sResult = gsGCSQRDownload.GetGUIDQRDownload(gsDirConfigCentraal & "ConfigAlgemeen.ini", warning, eLocation, _
                       txtOpdrachtgeverNaam.Text, True)
                    End If
                End If
            End If
            ' A GUID is only accepted on SUCCES with a non-empty result. Otherwise lblGUID keeps
            ' its old value and no message is shown here.
            If warning.Code = RALVORIA_QRDownload_Functions.GetGUIDQRDownload_Type.SUCCES AndAlso sResult <> "" Then 'succes
                Dim sOldGUID As String = lblGUID.Text
                lblGUID.Text = sResult
                If sender.name.ToString.ToLower = "btnGUIDRefresh".ToLower Then
                    ' The existing sticker image was made for the old GUID, so it is deleted only
                    ' when the GUID has really changed.
                    If sOldGUID <> sResult Then
                        'sproject file deleten en nieuwe aanmaken
                        If System.IO.File.Exists(sProjectPath) Then
                            Try
                                System.IO.File.Delete(sProjectPath)
                                ' After the file is deleted, the handler waits one second before
                                ' asking whether to build a new sticker.
                                Thread.Sleep(1000)
                                If MsgBox(TEKST(4171), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, gsSoftwareNaam) = MsgBoxResult.Yes Then
                                    lblGUID.Text = sResult
                                    ' Rebuilding re-enters this handler with a new Button named
                                    ' like the create button, so the create path runs with the new
                                    ' GUID. The Exit Sub below stops this outer call from
                                    ' continuing. The handler never reads e, so passing Nothing is
                                    ' harmless.
                                    Dim btn As Object = New Button
                                    Dim eArgs As System.EventArgs = Nothing
                                    btn.name = "btnGUIDCreateQRSticker"
                                    btnGUID_Click(btn, eArgs)
                                    Exit Sub
                                End If
                            Catch ex As Exception
                                ' This shows any failure to delete the file or to rebuild the
                                ' sticker; the new GUID stays in lblGUID.
                                MsgBox(ex.Message.ToString, MsgBoxStyle.Information, gsSoftwareNaam)
                            End Try
                        End If
                    End If
                End If
            End If
            ' Refresh always ends here, so it never creates or prints unless the user chose to
            ' rebuild above.
            If sender.name.ToString.ToLower = "btnGUIDRefresh".ToLower Then
                Exit Sub
            End If
        End If

        ' If no GUID could be obtained, Create and Print stop here without creating or printing.
        If lblGUID.Text = "" Then
            Exit Sub
        End If
        ' Create always rebuilds the image. Print only builds it when no .jpg exists yet, so an
        ' existing sticker is printed as it is.
        If (sender.name.ToString.ToLower = "btnGUIDPrintQRSticker".ToLower AndAlso System.IO.File.Exists(sProjectPath) = False) OrElse _
                sender.name.ToString.ToLower = "btnGUIDCreateQRSticker".ToLower Then
            'aanmaken
            Dim iResult As RALVORIA_QRDownload_Functions.CreateQRSticket_Type = gsGCSQRDownload.CreateQRSticker(lblGUID.Text, gsDirConfigCentraal & "ConfigAlgemeen.ini", sProjectPath, txtOpdrachtgeverNaam.Text)
            ' INI_FILE_EMPTY gets its own message; any other failure code is shown by its enum
            ' name.
            If iResult <> RALVORIA_QRDownload_Functions.CreateQRSticket_Type.SUCCES Then 'fout
                If iResult = RALVORIA_QRDownload_Functions.CreateQRSticket_Type.INI_FILE_EMPTY Then
                    MsgBox(TEKST(4147), MsgBoxStyle.Information, gsSoftwareNaam)
                Else
                    MsgBox(TEKST(4148) & " " & iResult.ToString, MsgBoxStyle.Information, gsSoftwareNaam)
                End If
                Exit Sub
            End If
        End If
        ' File existence is checked again after the optional build, so printing or opening only
        ' happens when an image is really there.
        If System.IO.File.Exists(sProjectPath) = True Then
            If sender.name.ToString.ToLower = "btnGUIDPrintQRSticker".ToLower Then
                Dim iResult As RALVORIA_QRDownload_Functions.CreateQRSticket_Type
                Dim sAdresOpdracht As String

                ' Number, letter and addition are joined without spaces, and the place goes on a
                ' second line. String.Trim also removes the line break, so a form with all these
                ' fields blank gives an empty string.
                sAdresOpdracht = (txtLocatieStreet.Text & " " & txtNumber.Text & txtNumberLetter.Text & txtNumberAddition.Text & vbNewLine & _
                        txtLocatiePlaats.Text).Trim
                ' For a complex the label uses the address description and place instead, without
                ' trimming.
                If gbComplex = True Then
                    sAdresOpdracht = (txtComplexAddressDescription.Text & vbNewLine & txtComplexPlace.Text)
                End If
                If sAdresOpdracht = "" Then
                    MsgBox(TEKST(4150), MsgBoxStyle.Information, gsSoftwareNaam)
                Else
                    ' Printing uses the stored image and the address text as the label.
                    iResult = gsGCSQRDownload.PrintQRCodeSticker(gsDirConfigCentraal & "ConfigAlgemeen.ini", sProjectPath, sAdresOpdracht)
                    If iResult <> RALVORIA_QRDownload_Functions.CreateQRSticket_Type.SUCCES Then 'fout
                        MsgBox(TEKST(4149) & " " & iResult.ToString, MsgBoxStyle.Information, gsSoftwareNaam)
                    End If
                End If
            Else
                ' After a successful build, Create opens the image with the program that Windows
                ' associates with .jpg files; a failure to start it is only reported.
                If sender.name.ToString.ToLower = "btnGUIDCreateQRSticker".ToLower Then
                    Try
                        System.Diagnostics.Process.Start(sProjectPath)
                    Catch ex As Exception
                        MsgBox(TEKST(2382) & " " & ex.Message.ToString, MsgBoxStyle.Information, gsSoftwareNaam)
                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Downloads the project for the number in txtLAVSProjectnummer and saves it in the project
    ''' folder. It then reads that number's XML to fill the case number, the location or complex
    ''' addresses and the client, and finally logs the import.
    ''' </summary>
    Private Sub mnLAVSProjectImporteren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLAVSProjectnummerImporteren.Click, mnLAVSProjectImporteren.Click
        Dim Voortgang As New BRABEVIO.Voortgang
        Dim sFileData As String = ""
        Dim Resultaat As BRABEVIO.BRABEVIO_Export.StructureRetourResultaat = LAVSDownloadVelsaviaProject(txtLAVSProjectnummer.Text, sFileData, Voortgang)
        Dim eLocation As BRABEVIO.BRABEVIO_Export.LAVSImportComplexData
        ' On a failed download the progress form is closed and disposed, errors while closing are
        ' ignored, and the returned message is shown.
        If Resultaat.Resultaat <> BRABEVIO.BRABEVIO_Export.EnumResultaatBerichten.OK Then
            If IsNothing(Voortgang) = False Then
                Try
                    Voortgang.Close()
                    Voortgang.Dispose()
                    Voortgang = Nothing
                Catch ex As Exception

                End Try
            End If
            MsgBox(TEKST(4175) & " " & Resultaat.Bericht, vbInformation, gsSoftwareNaam)
            Exit Sub
        Else
            ' An OK result with no file data ends the import silently.
            If sFileData <> "" Then
                LAVSPlaceReceivedDataInFolder(sFileData)
                Dim zaaknummer As String = ""
                Dim zaaknummers() As String

                ' Every later step reads the same path, LAVS_Data\<project number>.xml under the
                ' project folder, so the project number must not change during the import. Only
                ' the single case number returned through zaaknummer is used here.
                zaaknummers = GetZaaknummersFromLAVSData(gsDirProjectAktueel & "LAVS_Data" & "\" & Me.txtLAVSProjectnummer.Text & ".xml", True, zaaknummer, Me)

                If zaaknummer <> "" Then
                    txtLAVSZaaknummerProject.Text = zaaknummer
                End If

                Dim gbCancel As Boolean = False
                If gbComplex = True Then
                    ' A return of "CANCEL" (in any case) stops the import before the address lists
                    ' are rebuilt. A Nothing return lets the import go on.
                    Dim locationCancel As String = GetComplexInfoFromLAVSData("PROJECTISOPEN", gsDirProjectAktueel & "LAVS_Data" & "\" & Me.txtLAVSProjectnummer.Text & ".xml", eLocation, gbCancel)
                    If IsNothing(locationCancel) = False Then
                        If locationCancel.ToUpper = "CANCEL" Then
                            Exit Sub
                        End If
                    End If
                    ' Both lists are cleared and refilled together, so each visible entry has the
                    ' same index as its raw record in the shadow list.
                    lstComplexAddresses.Items.Clear()
                    lstComplexAddressesShadow.Items.Clear()
                    If giNr3Records > 0 Then
                        Dim iTeller As Integer
                        ' gs3Records is read from index 1 up to giNr3Records.
                        For iTeller = 1 To giNr3Records
                            ' Records whose field 2 is "2" show only fields 11 and 3. The others
                            ' also add fields 4, 5 and 6, and TrimEnd drops trailing spaces. For
                            ' example, fields 11 "A", 3 "S", 4 "7" and empty 5 and 6 give "A: S
                            ' 7".
                            If gsRALVORIAGeneral.GetField(gs3Records(iTeller), 2) = "2" Then
                                lstComplexAddresses.Items.Add(gsRALVORIAGeneral.GetField(gs3Records(iTeller), 11) & ": " & _
                                           gsRALVORIAGeneral.GetField(gs3Records(iTeller), 3))
                            Else
                                lstComplexAddresses.Items.Add(gsRALVORIAGeneral.GetField(gs3Records(iTeller), 11) & ": " & _
                                           gsRALVORIAGeneral.GetField(gs3Records(iTeller), 3) & " " & _
                                           gsRALVORIAGeneral.GetField(gs3Records(iTeller), 4) & _
                                           (" " & gsRALVORIAGeneral.GetField(gs3Records(iTeller), 5) & " " & _
                                           gsRALVORIAGeneral.GetField(gs3Records(iTeller), 6)).TrimEnd)
                            End If
                            lstComplexAddressesShadow.Items.Add(gs3Records(iTeller))
                        Next
                    End If

                Else
                    'select sample location
                    Dim locationCancel As String = LAVSGetAddressOfLocation(gsDirProjectAktueel & "LAVS_Data" & "\" & Me.txtLAVSProjectnummer.Text & ".xml", "OPENPROJECT", gbCancel)
                    ' For a single location a "CANCEL" return also stops the import before the
                    ' client and the files are processed.
                    If IsNothing(locationCancel) = False Then
                        If locationCancel.ToUpper = "CANCEL" Then
                            Exit Sub
                        End If
                    End If
                End If

                ' The client is read first, and then the received files are processed with the
                ' form's start-up position index.
                LAVSGetOpdrachtgever(gsDirProjectAktueel & "LAVS_Data" & "\" & Me.txtLAVSProjectnummer.Text & ".xml", "OPENPROJECT", gbCancel)
                LAVSProcessReceivedFiles("OPENPROJECT", gbCancel, Opstarten.gsRALVORIAGeneral.StartUpPositionFormGetIndex(frmInspectie))
                ' The record count is raised first, and ReDim Preserve then grows the array so
                ' earlier records are kept. The new record is stored at the new last index.
                giNr41Records += 1
                ReDim Preserve gs41Records(giNr41Records)
                ' The record holds nine fields, each ending in "|": 41, IMPORTPROJECT, OK, three
                ' empty fields, the current time in the local date format, one empty field and the
                ' text.
                gs41Records(giNr41Records) = "41|"
                gs41Records(giNr41Records) &= "IMPORTPROJECT|"
                gs41Records(giNr41Records) &= "OK|"
                gs41Records(giNr41Records) &= "|"
                gs41Records(giNr41Records) &= "|"
                gs41Records(giNr41Records) &= "|"
                gs41Records(giNr41Records) &= Now & "|"
                gs41Records(giNr41Records) &= "|"
                gs41Records(giNr41Records) &= TEKST(4208) & "|"

                ' This is called only after the new record is stored, so it runs with the updated
                ' gs41Records.
                FillLAVSCommunicatie("")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs only when the BRL risk flag is "1" and the ShowHide ini shows this section. It passes
    ''' "MSGDGV" and shows the returned text unless it is "NOMSG".
    ''' </summary>
    Private Sub btnInformatieTonenToelichting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInformatieTonenToelichting.Click
        Dim cMeldingskleur As Color
        Dim cMeldingskleurAfwijkend As Boolean
        Dim sReturn As String
        Dim sTypeVelsaviaFile As String
        Dim sSoortVelsaviaFile As String
        Dim sOppervlakteStructuurFile As String
        Dim sOppervlakteConditieFile As String
        Dim sFile As String
        If gsFlagRisicobeoordelingBRL <> "1" Then
            Exit Sub
        End If
        If IniFileShowHide.GetString("BronRisicobeoordelingBRL", "Show", "0") <> "1" Then
            Exit Sub
        End If
        cMeldingskleur = Color.Black
        cMeldingskleurAfwijkend = False
        ' The default file names are used unless the selected investigation plan names a file that
        ' exists in gsDirConfigCentraal. An index of -1 means no plan is selected, so all four
        ' defaults stay.
        sTypeVelsaviaFile = "TypeVelsavia.DAT"
        sSoortVelsaviaFile = "SoortVelsavia.dat"
        sOppervlakteStructuurFile = "OppervlakteStructuur.dat"
        sOppervlakteConditieFile = "OppervlakteConditie.dat"
        If giInvestigationPlanSelected > -1 Then
            sFile = gsInvestigationPlan(giInvestigationPlanSelected).TypeVelsaviaFile
            If File.Exists(gsDirConfigCentraal & sFile) = True Then
                sTypeVelsaviaFile = sFile
            End If
            sFile = gsInvestigationPlan(giInvestigationPlanSelected).SoortVelsaviaFile
            If File.Exists(gsDirConfigCentraal & sFile) = True Then
                sSoortVelsaviaFile = sFile
            End If
            sFile = gsInvestigationPlan(giInvestigationPlanSelected).OppervlakteStructuurFile
            If File.Exists(gsDirConfigCentraal & sFile) = True Then
                sOppervlakteStructuurFile = sFile
            End If
            sFile = gsInvestigationPlan(giInvestigationPlanSelected).OppervlakteConditieFile
            If File.Exists(gsDirConfigCentraal & sFile) = True Then
                sOppervlakteConditieFile = sFile
            End If

        End If

        ' The four combo box texts, both config folders, the chosen data files, the circle control
        ' and the points label are all passed to the classification call.
        sReturn = gsRALVORIAAsbestos.StelRisicoklasseIn("MSGDGV", cMeldingskleur, cMeldingskleurAfwijkend, gsFlagRisicobeoordelingBRL, IniFileShowHide, _
                             cmbBronTypeVelsavia.Text, cmbBronSoortVelsavia.Text, cmbBronOppervlakteStructuur.Text, cmbBronConditieOppervlakte.Text, _
                             gsDirConfigCentraal, gsDirConfig, sTypeVelsaviaFile, sSoortVelsaviaFile, sOppervlakteStructuurFile, sOppervlakteConditieFile, _
                             circRisicobeoordeling, lbRisicobeoordelingPunten)
        ' The "NOMSG" result means nothing is shown.
        If sReturn <> "NOMSG" Then
            MsgBox(sReturn, MsgBoxStyle.Information, gsSoftwareNaam)
        End If
    End Sub

    Private Sub circRisicobeoordeling_Click(sender As Object, e As EventArgs) Handles circRisicobeoordeling.Click

    End Sub
    ''' <summary>
    ''' Works like the explanation button but passes "MSG" and always shows the returned text.
    ''' </summary>
    Private Sub lblRisicobeoordelingBRL_Click(sender As Object, e As EventArgs) Handles lblRisicobeoordelingBRL.Click
        Dim cMeldingskleur As Color
        Dim cMeldingskleurAfwijkend As Boolean
        Dim sReturn As String

        Dim sTypeVelsaviaFile As String
        Dim sSoortVelsaviaFile As String
        Dim sOppervlakteStructuurFile As String
        Dim sOppervlakteConditieFile As String
        Dim sFile As String
        If gsFlagRisicobeoordelingBRL <> "1" Then
            Exit Sub
        End If
        If IniFileShowHide.GetString("BronRisicobeoordelingBRL", "Show", "0") <> "1" Then
            Exit Sub
        End If
        cMeldingskleur = Color.Black
        cMeldingskleurAfwijkend = False

        sTypeVelsaviaFile = "TypeVelsavia.DAT"
        sSoortVelsaviaFile = "SoortVelsavia.dat"
        sOppervlakteStructuurFile = "OppervlakteStructuur.dat"
        sOppervlakteConditieFile = "OppervlakteConditie.dat"
        ' Uses the same fallback as the explanation button: a plan file name replaces its default
        ' only when that file exists in the central config folder.
        If giInvestigationPlanSelected > -1 Then
            sFile = gsInvestigationPlan(giInvestigationPlanSelected).TypeVelsaviaFile
            If File.Exists(gsDirConfigCentraal & sFile) = True Then
                sTypeVelsaviaFile = sFile
            End If
            sFile = gsInvestigationPlan(giInvestigationPlanSelected).SoortVelsaviaFile
            If File.Exists(gsDirConfigCentraal & sFile) = True Then
                sSoortVelsaviaFile = sFile
            End If
            sFile = gsInvestigationPlan(giInvestigationPlanSelected).OppervlakteStructuurFile
            If File.Exists(gsDirConfigCentraal & sFile) = True Then
                sOppervlakteStructuurFile = sFile
            End If
            sFile = gsInvestigationPlan(giInvestigationPlanSelected).OppervlakteConditieFile
            If File.Exists(gsDirConfigCentraal & sFile) = True Then
                sOppervlakteConditieFile = sFile
            End If
        End If

        ' These are the same arguments as the explanation button, except for the "MSG" mode.
        sReturn = gsRALVORIAAsbestos.StelRisicoklasseIn("MSG", cMeldingskleur, cMeldingskleurAfwijkend, gsFlagRisicobeoordelingBRL, IniFileShowHide, _
                    cmbBronTypeVelsavia.Text, cmbBronSoortVelsavia.Text, cmbBronOppervlakteStructuur.Text, cmbBronConditieOppervlakte.Text, gsDirConfigCentraal, gsDirConfig, sTypeVelsaviaFile, sSoortVelsaviaFile, sOppervlakteStructuurFile, sOppervlakteConditieFile, _
                    circRisicobeoordeling, lbRisicobeoordelingPunten)
        MsgBox(sReturn, MsgBoxStyle.Information, gsSoftwareNaam)
    End Sub
    ''' <summary>
    ''' When gsMeldingsformulierAangemaakt is "0", the user must confirm first, and No cancels. Any
    ''' other value sends the planning at once.
    ''' </summary>
    Private Sub btnMailPlanning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMailPlanning.Click
        Dim oKeuze As MsgBoxResult
        If gsMeldingsformulierAangemaakt = "0" Then
            oKeuze = MsgBox(TEKST(4232), MsgBoxStyle.Question + MsgBoxStyle.YesNo, gsSoftwareNaam)
            If oKeuze = MsgBoxResult.No Then
                Exit Sub
            End If

        End If
        ' The planning is mailed in LOSVERZENDEN mode, with this form passed along.
        MailPlanning("LOSVERZENDEN", Me)
    End Sub

    ''' <summary>
    ''' Only digits and backspace reach the control; setting e.Handled discards every other key.
    ''' Each accepted key, backspace included, marks the room as changed.
    ''' </summary>
    Private Sub updRuimteMinimumMonsters_KeyPress(sender As Object, e As KeyPressEventArgs) Handles updRuimteMinimumMonstersLucht.KeyPress, _
        updRuimteMinimumMonstersKleef.KeyPress
        If Not IsNumeric(e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        Else
            SetControlsRuimteChange(True, 0)
        End If
    End Sub
    ''' <summary>
    ''' Any selection change in the inspector list marks the source as changed, with 1 as the second
    ''' argument.
    ''' </summary>
    Private Sub chlbBronUitvoerendInspecteur_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _
        chlbBronUitvoerendInspecteur.SelectedIndexChanged

        SetControlsBronChange(True, 1)
    End Sub

    ''' <summary>
    ''' Toggling the calamity check box marks the project as changed.
    ''' </summary>
    Private Sub chkMeldingCalamiteit_CheckedChanged(sender As Object, e As EventArgs) Handles chkMeldingCalamiteit.CheckedChanged
        SetControlsProjectChange(True, 0)
    End Sub
End Class

' Sends the inspection project on this form to an external planning service through the DLL held
' in gsRALVORIATimewax, in one of three modes picked from the sender: a planned calendar booking,
' a report-date booking, or a status update named by a string sender starting with
' "ExportStatusToTimeWax|". The form modes first check the required show/hide settings and form
' fields. Every mode then loads the DLL if needed, opens a progress form and builds login data
' from TimewaxUser.ini, asking once for the password and storing it encrypted. Status mode calls
' SetStatusForProject and stops. The form modes fill company, project and per-day calendar entries
' for each checked person and call AddCalendarItem; on success they may record a milestone and
' stamp today's date into the globals and labels.
#Region "Imports"

Imports MySql.Data.MySqlClient
Imports IxdeRa.IxdeRa
Imports IxdeRa.DalneRia
Imports RALVORIA.General
Imports RALVORIA.Applications
Imports RALVORIA.Asbestos
Imports RALVORIA.VelsaviaProjectenDB
Imports RALVORIA.Reporting
Imports RALVORIA.Barcode
Imports TelneVio.Opstarten
Imports TelneVio.Form_Functions
Imports TelneVio.TaldaToFileSystemLib.VirtualFileSystem

#End Region ' Imports

Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form


#Region "Timewax 2020"

    ''' <summary>
    ''' Handles both buttons and can also be called directly with a String sender such as
    ''' "ExportStatusToTimeWax|…"; the third field of that string, as returned by GetField, is
    ''' passed on as the status to set.
    ''' </summary>
    Public Sub btnTimewaxAddCalendarItem_Click(sender As Object, e As EventArgs) Handles btnTimewaxAddCalendarItem.Click, btnTimewaxAddReportDateTime.Click

        ' The rest of the method branches on this lowercased name: the report-date button, a
        ' status-export string, or otherwise the calendar button.
        Dim sControlName As String = ""
        Dim Data As New RALVORIA_Timewax_Functions.TimewaxAddCalendarData
        Dim sDouble As String
        Dim sContact As String = ""
        Dim arrProjects() As String
        Dim sProject As String = ""
        ' Used only to tell a String sender apart from a control.
        Dim oType As Type = sender.GetType()
        Dim sFile As String = ""
        Dim arrFile() As String
        Dim sResources As String

        Dim iCounter As Integer
        Dim iDays As Long
        Dim dAantalUrenPerDag As Double
        Dim dUrenTotaal As Double
        Dim FilePath As String
        Dim chkListBox As CheckedListBox

        ' Both the calendar call and the status call store their Valid/ErrorCode/ErrorText result
        ' here.
        Dim ResultTimewax As RALVORIA_Timewax_Functions.TimewaxAddCalendarData_Result = Nothing
        Dim APEXExportStatusInfo As RALVORIA_Applications_Functions.APEXExportStatusInfo = Nothing

        ' Check field visible
        If oType.Name.ToLower = "string" Then
            ' A String sender carries its mode and arguments in its own text.
            sControlName = sender.ToString()
        Else
            ' Late-bound access to the control's name.
            sControlName = sender.name.ToString()
        End If
        ' Status-export mode skips every form check, because it only sends the project code.
        If Not sControlName.ToLower.StartsWith("ExportStatusToTimeWax|".ToLower) Then
            ' The export needs the customer code and description fields, so if either is hidden by
            ' the show/hide ini, the button, its label and the hard-booking checkbox are hidden
            ' for good. The default "0" counts as hidden unless the ini says "1".
            If IniFileShowHide.GetString("OpdrachtgeverKlantcode", "Show", "0") <> "1" Then
                MsgBox(gsRALVORIAGeneral.SetText(3962, TEKST(3962), gsShowTranslationNumbers), MsgBoxStyle.Exclamation, gsSoftwareNaam)
                Me.btnTimewaxAddCalendarItem.Visible = False
                Me.lblTimewaxAddCalendarItem.Visible = False
                Me.chkTimewaxSetHardeBoeking.Visible = False
                Exit Sub
            ElseIf IniFileShowHide.GetString("OpdrachtOmschrijving", "Show", gsShowHideControlsProjectgegevensDefault(1)) <> "1" Then
                MsgBox(gsRALVORIAGeneral.SetText(3972, TEKST(3972), gsShowTranslationNumbers), MsgBoxStyle.Exclamation, gsSoftwareNaam)
                Me.btnTimewaxAddCalendarItem.Visible = False
                Me.lblTimewaxAddCalendarItem.Visible = False
                Me.chkTimewaxSetHardeBoeking.Visible = False
                Exit Sub
            ElseIf gbComplex Then
                If Me.txtComplexAddressDescription.Text.Trim = "" Or Me.txtComplexPlace.Text.Trim = "" Then
                    MsgBox(gsRALVORIAGeneral.SetText(3966, TEKST(3966), gsShowTranslationNumbers), MsgBoxStyle.Exclamation, gsSoftwareNaam)
                    Exit Sub
                End If
            Else
                If Me.txtLocatieStreet.Text.Trim = "" Or Me.txtNumber.Text.Trim = "" Or Me.txtLocatiePlaats.Text.Trim = "" Then
                    MsgBox(gsRALVORIAGeneral.SetText(3965, TEKST(3965), gsShowTranslationNumbers), MsgBoxStyle.Exclamation, gsSoftwareNaam)
                    Exit Sub
                End If
            End If
        End If

        ' Report-date mode needs at least one checked reporter in its own list. Calendar mode
        ' needs a checked executor, both time combos filled and a passing ValideerVoorMelding.
        If sControlName.ToLower = "btnTimewaxAddReportDateTime".ToLower Then
            If lstTimewaxAddReportDateTimeDoor.Items.Count = 0 OrElse lstTimewaxAddReportDateTimeDoor.CheckedItems.Count = 0 Then
                MsgBox(gsRALVORIAGeneral.SetText(4114, TEKST(4114), gsShowTranslationNumbers), MsgBoxStyle.Exclamation, gsSoftwareNaam)
                Exit Sub
            End If
        Else
            ' Check values for planning update
            If sControlName.ToLower.StartsWith("ExportStatusToTimeWax|".ToLower) Then

            Else
                If lstPlanningUitvoerenDoor.Items.Count = 0 OrElse lstPlanningUitvoerenDoor.CheckedItems.Count = 0 Then
                    MsgBox(gsRALVORIAGeneral.SetText(3967, TEKST(3967), gsShowTranslationNumbers), MsgBoxStyle.Exclamation, gsSoftwareNaam)
                    Exit Sub
                ElseIf cmbPlanningAanvangTijdstip.Text.Trim = "" OrElse cmbPlanningEindeVerwachtTijdstip.Text.Trim = "" Then
                    MsgBox(gsRALVORIAGeneral.SetText(3968, TEKST(3968), gsShowTranslationNumbers), MsgBoxStyle.Exclamation, gsSoftwareNaam)
                    Exit Sub
                Else
                    If Not ValideerVoorMelding("") Then Exit Sub
                End If
            End If
        End If

        ' Check variables
        If Not sControlName.ToLower.StartsWith("ExportStatusToTimeWax|".ToLower) Then
            ' Client name, customer code, description and contact surname must be non-empty; all
            ' of them are copied into the company and project data below.
            If txtOpdrachtgeverNaam.Text = "" Then
                MsgBox(gsRALVORIAGeneral.SetText(3959, TEKST(3959), gsShowTranslationNumbers), MsgBoxStyle.Exclamation, gsSoftwareNaam)
                Exit Sub
            ElseIf txtOpdrachtgeverKlantcode.Text = "" Then
                MsgBox(gsRALVORIAGeneral.SetText(3961, TEKST(3961), gsShowTranslationNumbers), MsgBoxStyle.Exclamation, gsSoftwareNaam)
                Exit Sub
            ElseIf txtOpdrachtomschrijving.Text = "" Then
                MsgBox(gsRALVORIAGeneral.SetText(3973, TEKST(3973), gsShowTranslationNumbers), MsgBoxStyle.Exclamation, gsSoftwareNaam)
                Exit Sub
            ElseIf txtOpdrachtgeverContactpersoonAchternaam.Text = "" Then
                MsgBox(gsRALVORIAGeneral.SetText(4115, TEKST(4115), gsShowTranslationNumbers), MsgBoxStyle.Exclamation, gsSoftwareNaam)
                Exit Sub
            End If
        End If

        ' Retrieve Timewax dll
        If IsNothing(gsRALVORIATimewax) Then
            ' The DLL is loaded once into the global and reused on later calls. On failure,
            ' calendar mode also hides its controls, while status mode only shows its own message.
            If Not LoadInstanceTimewaxDLL(gsDirConfigCentraal, gsDirConfig) Then

                If sControlName.ToLower.StartsWith("ExportStatusToTimeWax|".ToLower) Then
                    MsgBox(gsRALVORIAGeneral.SetText(4139, TEKST(4139), gsShowTranslationNumbers), MsgBoxStyle.Exclamation, gsSoftwareNaam)
                Else
                    MsgBox(gsRALVORIAGeneral.SetText(3957, TEKST(3957), gsShowTranslationNumbers), MsgBoxStyle.Exclamation, gsSoftwareNaam)
                    Me.btnTimewaxAddCalendarItem.Visible = False
                    Me.lblTimewaxAddCalendarItem.Visible = False
                    Me.chkTimewaxSetHardeBoeking.Visible = False
                End If
                Exit Sub
            End If
        End If

        ' The per-user ini (found through CheckCfgMap) holds the login. The central Timewax.ini
        ' holds activities, status codes and report defaults, and some defaults are written back
        ' to it below.
        Dim timewaxuserprofile As New RALVORIA.General.iniFile(CheckCfgMap("TimewaxUser.ini"))
        Dim timewaxprofile As New RALVORIA.General.iniFile(gsDirConfigCentraal & "Timewax.ini")

        ' DoEvents plus the short sleeps give the progress form time to paint before the form is
        ' disabled and the long call starts.
        Dim FormProgressBarTimewax As New RALVORIA.General.Voortgang
        If sControlName.ToLower.StartsWith("ExportStatusToTimeWax|".ToLower) Then
            FormProgressBarTimewax.ProgressFormShow(gsRALVORIAGeneral.SetText(4136, TEKST(4136), gsShowTranslationNumbers), gsRALVORIAGeneral.SetText(4137, TEKST(4137), gsShowTranslationNumbers))
        Else
            FormProgressBarTimewax.ProgressFormShow(gsRALVORIAGeneral.SetText(3970, TEKST(3970), gsShowTranslationNumbers), gsRALVORIAGeneral.SetText(3971, TEKST(3971), gsShowTranslationNumbers))
        End If
        Application.DoEvents()
        System.Threading.Thread.Sleep(500)


        ' Data ccheck
        Me.Enabled = False
        Cursor.Current = Cursors.WaitCursor
        Application.UseWaitCursor = True
        System.Threading.Thread.Sleep(500)

        ' Token
        With Data.Token
            ' Client and username are mandatory. The password may be empty, in which case the user
            ' is asked for it. Token and ValidUntil start blank on every call.
            .Client = timewaxuserprofile.GetAppSetting("Login", "Client", "")
            .Username = timewaxuserprofile.GetAppSetting("Login", "Username", "")
            Dim sTmpPw As String = timewaxuserprofile.GetAppSetting("Login", "Password", "")
            .Token = ""
            .ValidUntil = ""
            If .Client = "" Or .Username = "" Then
                MilestonesExport.CloseTimewaxExport(FormProgressBarTimewax, True)
                MsgBox(gsRALVORIAGeneral.SetText(3958, TEKST(3958), gsShowTranslationNumbers), MsgBoxStyle.Exclamation, gsSoftwareNaam)
                Exit Sub
            ElseIf sTmpPw = "" Then
                ' Vraag paswoord
                Dim sTekst As String
                ' The progress form is closed before the input box so the prompt is not hidden
                ' behind it. An empty answer ends the method here.
                MilestonesExport.CloseTimewaxExport(FormProgressBarTimewax, False)

                sTekst = gsRALVORIAGeneral.InputBox("", "Wachtwoord Timewax login", "Geef éénmalig het wachtwoord voor Timewax logging voor '" & .Client & "', '" & .Username & "'", "0", "", Nothing)
                If sTekst = "" Then
                    Exit Sub
                End If

                ' Cipher password
                Dim sCrypt As String = sTekst
                ' Key and IV are set up again before each encrypt or decrypt call. A returned
                ' "ERROR" stops the run; otherwise the encrypted text is saved so later runs do
                ' not ask again.
                InitialiseerKeyEnIV("<PASSWORD_KEY>")
                sCrypt = Trim(VersleutelTekst(sTekst))
                If sCrypt = "ERROR" Then
                    Exit Sub
                Else
                    ' Opslaan versleutelt paswoord
                    timewaxuserprofile.WriteString("Login", "Password", sCrypt)
                    sTmpPw = sCrypt
                    ' Input is disabled again because the prompt needed the form active.
                    Me.Enabled = False
                    Cursor.Current = Cursors.WaitCursor
                    Application.UseWaitCursor = True
                End If
            End If

            ' Decipher password
            Dim sOrg As String = sTmpPw
            ' If decryption returns "ERROR", the stored value is used as is, so a password kept in
            ' plain text in the ini still works.
            Dim sDecrypt As String = sTmpPw
            InitialiseerKeyEnIV("<PASSWORD_KEY>")
            sDecrypt = Trim(OntsleutelTekst(sTmpPw))
            If sDecrypt = "ERROR" Then sDecrypt = sOrg
            sTmpPw = sDecrypt
            .Password = sTmpPw
        End With

        ' Status mode sends only the project code. The outcome is written to
        ' gsResultSetStatusInTimewax as "Valid|ErrorCode|ErrorText|" for the caller to read, e.g.
        ' a rejected call with code 401 and text "x" gives "False|401|x|".
        If sControlName.ToLower.StartsWith("ExportStatusToTimeWax|".ToLower) Then
            ' Update status...
            Data.Project.Code = gsProjnaam
            ResultTimewax = gsRALVORIATimewax.SetStatusForProject(Data, gsRALVORIAGeneral.GetField(sControlName, 3), FormProgressBarTimewax)
            gsResultSetStatusInTimewax = ResultTimewax.Valid _
                                       & "|" _
                                       & ResultTimewax.ErrorCode _
                                       & "|" _
                                       & ResultTimewax.ErrorText _
                                       & "|"

            ' On failure the progress form is closed and the code and text are shown. Either way,
            ' status mode ends without calendar entries or a milestone.
            If Not ResultTimewax.Valid Then
                CloseTimewaxExport(FormProgressBarTimewax, True)
                MsgBox(gsRALVORIAGeneral.SetText(4140, TEKST(4140), gsShowTranslationNumbers) & " " & ResultTimewax.ErrorCode.ToString() & ", " & ResultTimewax.ErrorText.ToString(), MsgBoxStyle.Information, gsSoftwareNaam)
                Exit Sub
            Else
                If Not IsNothing(FormProgressBarTimewax) Then
                    'Werk status op
                    FormProgressBarTimewax.ProgressFormShow(gsRALVORIAGeneral.SetText(4136, TEKST(4136), gsShowTranslationNumbers),
                                                            gsRALVORIAGeneral.SetText(4138, TEKST(4138), gsShowTranslationNumbers))

                    Application.DoEvents()
                    System.Threading.Thread.Sleep(100)
                End If
                System.Threading.Thread.Sleep(500)
                MilestonesExport.CloseTimewaxExport(FormProgressBarTimewax, True)
            End If
            Exit Sub

        Else
            ' Company 
            With Data.Company
                ' Company data comes straight from the client fields.
                .Code = Me.txtOpdrachtgeverKlantcode.Text
                .Name = txtOpdrachtgeverNaam.Text
                .Address = txtOpdrachtgeverAdres.Text
                .ZipCode = txtOpdrachtgeverPostcode.Text
                .City = txtOpdrachtgeverPlaats.Text
                ' The contact name joins title, initials and surname with single spaces and skips
                ' empty parts, e.g. title "Dhr.", no initials, surname "Jansen" gives "Dhr.
                ' Jansen".
                sContact = txtOpdrachtgeverContactpersoonTitel.Text
                If txtOpdrachtgeverContactpersoonVoorletters.Text.Trim <> "" Then
                    If sContact <> "" Then sContact = sContact & " "
                    sContact = sContact & txtOpdrachtgeverContactpersoonVoorletters.Text
                End If
                If txtOpdrachtgeverContactpersoonAchternaam.Text.Trim <> "" Then
                    If sContact <> "" Then sContact = sContact & " "
                    sContact = sContact & txtOpdrachtgeverContactpersoonAchternaam.Text
                End If
                .ContactName = sContact
            End With

            ' Projectgegevens
            With Data.Project
                ' The report booking uses the [ActivityReport] section and the calendar booking
                ' uses [Activity]. Both name and code must be set, or the run stops with a
                ' message.
                If sControlName.ToLower = "btnTimewaxAddReportDateTime".ToLower Then
                    .ActivityName = timewaxprofile.GetAppSetting("ActivityReport", "Name", "")
                    .ActivityCode = timewaxprofile.GetAppSetting("ActivityReport", "Code", "")
                    If .ActivityName = "" Or .ActivityCode = "" Then
                        CloseTimewaxExport(FormProgressBarTimewax, True)
                        MsgBox(gsRALVORIAGeneral.SetText(4116, TEKST(4116), gsShowTranslationNumbers), MsgBoxStyle.Exclamation, gsSoftwareNaam)
                        Exit Sub
                    End If
                Else
                    .ActivityName = timewaxprofile.GetAppSetting("Activity", "Name", "")
                    .ActivityCode = timewaxprofile.GetAppSetting("Activity", "Code", "")
                    If .ActivityName = "" Or .ActivityCode = "" Then
                        CloseTimewaxExport(FormProgressBarTimewax, True)
                        MsgBox(gsRALVORIAGeneral.SetText(3963, TEKST(3963), gsShowTranslationNumbers), MsgBoxStyle.Exclamation, gsSoftwareNaam)
                        Exit Sub
                    End If
                End If

                ' No template is sent, and project planning and resource requests are not
                ' generated.
                .ProjectTemplate = ""
                .GenerateProjectPlanning = "0"
                .generateResourceRequests = "0"
                If sControlName.ToLower <> "btnTimewaxAddReportDateTime".ToLower Then
                    ' Calendar mode only: SelectProjectData fills further project data, working
                    ' with this form. An empty return cancels quietly, so the form and cursor are
                    ' restored here without a message. After it returns, project manager and
                    ' organisational unit must be set, since this method does not fill them.
                    sProject = gsRALVORIATimewax.SelectProjectData(arrProjects, Data.Project, Me, FormProgressBarTimewax)
                    If sProject = "" Then
                        If Not IsNothing(FormProgressBarTimewax) Then
                            FormProgressBarTimewax.Close()
                            FormProgressBarTimewax = Nothing
                        End If
                        Me.Enabled = True
                        Application.UseWaitCursor = False
                        Cursor.Current = Cursors.Default
                        Exit Sub
                    Else
                        If .Projectmanager = "" Or .OrganisationalUnit = "" Then
                            CloseTimewaxExport(FormProgressBarTimewax, True)
                            MsgBox(gsRALVORIAGeneral.SetText(3964, TEKST(3964), gsShowTranslationNumbers), MsgBoxStyle.Exclamation, gsSoftwareNaam)
                            Exit Sub
                        End If
                    End If
                End If

                ' The code is the project number. The name adds the address, e.g. "P123",
                ' "Kerkstraat", "12", "a" and "Utrecht" give "P123 Kerkstraat 12a Utrecht". The
                ' short name is the complex description, or the full name when that is empty.
                .Code = gsProjnaam
                .ShortName = ""
                .Notes = ""
                If gbComplex Then
                    .Name = gsProjnaam & " " & txtComplexAddressDescription.Text.Trim & " " & txtComplexPlace.Text.Trim
                    .ShortName = txtComplexDescription.Text
                Else
                    .Name = gsProjnaam & " " & txtLocatieStreet.Text.Trim & " " & (txtNumber.Text.Trim & txtNumberLetter.Text.Trim & txtNumberAddition.Text.Trim).Trim & " " & txtLocatiePlaats.Text.Trim
                End If
                If .ShortName.Trim = "" Then
                    .ShortName = .Name
                End If
                .Notes = txtOpdrachtomschrijving.Text.Trim

                ' Report and calendar bookings read different status keys. A missing status name
                ' falls back to the code.
                If sControlName.ToLower = "btnTimewaxAddReportDateTime".ToLower Then
                    .TimewaxStatusCode = timewaxprofile.GetAppSetting("Project", "TimewaxStatusCodeReport", "")
                    .TimewaxStatusName = timewaxprofile.GetAppSetting("Project", "TimewaxStatusNameReport", "")
                Else
                    .TimewaxStatusCode = timewaxprofile.GetAppSetting("Project", "TimewaxStatusCode", "")
                    .TimewaxStatusName = timewaxprofile.GetAppSetting("Project", "TimewaxStatusName", "")
                End If
                If .TimewaxStatusName = "" AndAlso Not .TimewaxStatusCode = "" Then
                    .TimewaxStatusName = .TimewaxStatusCode
                End If

                ' Starts from an empty array. Entries are added from index 1 upward, so after n
                ' entries the array has n+1 slots and slot 0 holds no entry.
                .NrCalendarData = 0
                ReDim .CalendarData(-1)

                ' Person-to-resource lookup: by default UITVOERDERSSCA.DAT field 4. In report
                ' mode, Rapporteurs.DAT field 2 is used when that file exists, otherwise the
                ' default file and field.
                Dim inifilename As String = "UITVOERDERSSCA.DAT"
                Dim itraject As Integer = 4
                If sControlName.ToLower = "btnTimewaxAddReportDateTime".ToLower Then
                    chkListBox = lstTimewaxAddReportDateTimeDoor
                    If IO.File.Exists(gsDirConfigCentraal & "Rapporteurs.DAT") Then
                        inifilename = "Rapporteurs.DAT"
                        itraject = 2
                    End If
                Else
                    chkListBox = lstPlanningUitvoerenDoor
                End If

                ' Each checked person is matched against the first field of each line in the
                ' lookup file, ignoring case, and the mode's field becomes the resource code. The
                ' file is read again for each person.
                For iListCounter = 1 To chkListBox.CheckedItems.Count
                    sResources = ""
                    sContact = chkListBox.CheckedItems.Item(iListCounter - 1).ToString

                    ' Get resource code
                    If IO.File.Exists(gsDirConfigCentraal & inifilename) Then
                        ' A read error is ignored here. A person without a resource code then
                        ' stops the whole run below, before anything is sent.
                        Try
                            Dim FileStreamRow As New IO.FileStream(gsDirConfigCentraal & inifilename, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                            Dim FileReader As New IO.StreamReader(FileStreamRow, System.Text.Encoding.Default)
                            arrFile = Split(FileReader.ReadToEnd, vbCrLf)
                            FileReader.Close()
                            FileStreamRow.Close()
                        Catch ex As Exception

                        End Try
                        If Not IsNothing(arrFile) AndAlso arrFile.Length > 0 Then
                            For iCounter = 0 To arrFile.Length - 1
                                sFile = arrFile(iCounter).ToString
                                If gsRALVORIAGeneral.GetField(sFile, 1).ToLower = sContact.ToLower Then
                                    sResources = gsRALVORIAGeneral.GetField(sFile, itraject)
                                    Exit For
                                End If
                            Next
                        End If
                    End If

                    If sResources = "" Then
                        CloseTimewaxExport(FormProgressBarTimewax, True)
                        MsgBox(gsRALVORIAGeneral.SetText(3969, TEKST(3969), gsShowTranslationNumbers), MsgBoxStyle.Exclamation, gsSoftwareNaam)
                        Exit Sub
                    End If

                    ' Dagen bepalen
                    iDays = DateDiff(DateInterval.Day, dtpPlanningAanvang.Value, dtpPlanningEindeVerwacht.Value)
                    If sControlName.ToLower = "btnTimewaxAddReportDateTime".ToLower Then
                        iDays = 0
                    End If

                    If Not IsNothing(FormProgressBarTimewax) Then
                        'Werk status op
                        FormProgressBarTimewax.ProgressFormShow(gsRALVORIAGeneral.SetText(3970, TEKST(3970), gsShowTranslationNumbers),
                                                                gsRALVORIAGeneral.SetText(3974, TEKST(3974), gsShowTranslationNumbers))
                        Application.DoEvents()
                        System.Threading.Thread.Sleep(100)
                    End If

                    ' The loop includes the end date. For a multi-day span only weekdays get an
                    ' entry, e.g. Friday to Monday (iDays 3) gives entries for Friday and Monday.
                    ' A single day gets an entry even on a weekend, and an end before the start
                    ' gives none.
                    For iCount = 0 To iDays
                        Dim bSingleHourCalendarItem As Boolean = False
                        If iDays = 0 Or (iDays > 0 And dtpPlanningAanvang.Value.AddDays(iCount).DayOfWeek <> DayOfWeek.Sunday And dtpPlanningAanvang.Value.AddDays(iCount).DayOfWeek <> DayOfWeek.Saturday) Then
                            ' Geen weekenden
                            sDouble = Format(dtpPlanningAanvang.Value.AddDays(iCount), "yyyyMMdd")
                            ' Defaults used for the middle days of a span: 08:00 for 9 hours.
                            Dim sTime As String = "08:00"
                            Dim sHours As String = 9
                            ' Report mode takes its date and time from the report controls. A
                            ' blank time falls back to ini StartTime (default 09:00), and the
                            ' duration comes from ini Duration (default 2). Both values are
                            ' written back so the keys appear in the ini.
                            If sControlName.ToLower = "btnTimewaxAddReportDateTime".ToLower Then
                                bSingleHourCalendarItem = False
                                sDouble = Format(dtpTimewaxAddReportDateTimeDatum.Value, "yyyyMMdd")
                                sTime = cmbTimewaxAddReportDateTimeTijd.Text
                                If sTime = "" Then
                                    sTime = "09:00"
                                    sTime = timewaxprofile.GetAppSetting("ActivityReport", "StartTime", sTime)
                                    timewaxprofile.WriteString("ActivityReport", "StartTime", sTime)
                                End If
                                sHours = 2
                                sHours = timewaxprofile.GetAppSetting("ActivityReport", "Duration", sHours)
                                timewaxprofile.WriteString("ActivityReport", "Duration", sHours)
                            Else
                                ' First day: starts at the chosen time and runs until 17:00, e.g.
                                ' 13:30 gives 3 h 30 min, so "3.5" after the separator fix below.
                                ' If parsing fails, the default of 9 hours is kept.
                                If iCount = 0 Then
                                    ' Start
                                    sTime = cmbPlanningAanvangTijdstip.Text

                                    Try
                                        Dim t1 As TimeSpan
                                        Dim t2 As TimeSpan
                                        Dim diff As TimeSpan

                                        t1 = TimeSpan.Parse(cmbPlanningAanvangTijdstip.Text)
                                        t2 = TimeSpan.Parse("17:00")

                                        diff = t2 - t1
                                        dAantalUrenPerDag = diff.Hours
                                        Dim iminuten As Integer = diff.Minutes
                                        If iminuten > 0 Then
                                            dAantalUrenPerDag = dAantalUrenPerDag + (iminuten / 60)
                                        End If
                                        sHours = dAantalUrenPerDag.ToString
                                        ' A negative result, such as a start after 17:00, is made
                                        ' positive.
                                        If CInt(sHours) < 0 Then
                                            sHours = CInt(sHours) * -1
                                        End If
                                    Catch ex As Exception

                                    End Try


                                End If
                                ' Last day: the hours run from sTime to the expected end time. For
                                ' a single day sTime is the chosen start, e.g. 09:00–15:15 gives
                                ' 6.25. On a later day it is 08:00, e.g. an end at 12:00 gives 4.
                                ' Only whole hours and minutes of the difference are used.
                                If iCount = iDays Then
                                    ' Einde
                                    Try
                                        Dim t1 As TimeSpan
                                        Dim t2 As TimeSpan
                                        Dim diff As TimeSpan

                                        t1 = TimeSpan.Parse(sTime)
                                        t2 = TimeSpan.Parse(cmbPlanningEindeVerwachtTijdstip.Text)

                                        diff = t2 - t1
                                        dUrenTotaal = diff.Hours

                                        Dim iminuten As Integer = diff.Minutes
                                        If iminuten > 0 Then
                                            dUrenTotaal = dUrenTotaal + (iminuten / 60)
                                        End If
                                        sHours = dUrenTotaal.ToString
                                        If CInt(sHours) < 0 Then
                                            sHours = CInt(sHours) * -1
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    bSingleHourCalendarItem = False

                                Else
                                    bSingleHourCalendarItem = True

                                End If
                            End If

                            ' Grows the array by one and fills the new last slot.
                            .NrCalendarData += 1
                            ReDim Preserve .CalendarData(.NrCalendarData)
                            With .CalendarData(.NrCalendarData)
                                .DateValue = sDouble
                                ' Left-pads the time to hh:mm, e.g. "8:00" becomes "08:00".
                                Do While sTime.Length < 5
                                    sTime = "0" & sTime
                                Loop
                                .TimeFrom = sTime
                                ' A decimal comma from the local number format becomes a dot, e.g.
                                ' "3,5" becomes "3.5".
                                .NrHours = sHours.Replace(",", ".")
                                .ResourceCode = sResources
                                ' The location is the same address used in the project name,
                                ' without the project number.
                                If gbComplex Then
                                    .Location = txtComplexAddressDescription.Text.Trim & " " & txtComplexPlace.Text.Trim
                                Else
                                    .Location = txtLocatieStreet.Text.Trim & " " & (txtNumber.Text.Trim & txtNumberLetter.Text.Trim & txtNumberAddition.Text.Trim).Trim & " " & txtLocatiePlaats.Text.Trim
                                End If
                                .Remarks = txtOpdrachtomschrijving.Text.Trim

                                ' The hard-booking flag comes from the checkbox that belongs to
                                ' the current mode.
                                .HardeBoeking = "0"
                                If sControlName.ToLower = "btnTimewaxAddReportDateTime".ToLower Then
                                    If chkTimewaxReportSetHardeBoeking.Checked Then
                                        .HardeBoeking = "1"
                                    End If
                                Else
                                    If chkTimewaxSetHardeBoeking.Checked Then
                                        .HardeBoeking = "1"
                                    End If
                                End If

                            End With
                        End If
                    Next
                Next
            End With
        End If

        ' Only the first report-date booking, when no report export date is stored yet, gets the
        ' "ReportDateTime" path. In every other case the path stays unset, and the comparisons
        ' below treat that as empty.
        If sControlName.ToLower = "btnTimewaxAddReportDateTime".ToLower AndAlso gsTimewaxAddReportDateTimeExport = "" Then
            FilePath = "ReportDateTime"
        End If

        ' The DLL sends the whole built structure in one call. The result decides between the
        ' error message and the bookkeeping below.
        ResultTimewax = gsRALVORIATimewax.AddCalendarItem(Data, FilePath, FormProgressBarTimewax)

        If Not ResultTimewax.Valid Then
            CloseTimewaxExport(FormProgressBarTimewax, True)

            MsgBox(gsRALVORIAGeneral.SetText(3976, TEKST(3976), gsShowTranslationNumbers) & " " & ResultTimewax.ErrorCode.ToString() & " " & ResultTimewax.ErrorText.ToString())
            Exit Sub
        Else
            ' A set path records an ADDTOTIMEWAX milestone with text 4141. Its status falls back
            ' from name to code to "niet ingesteld".
            If FilePath <> "" Then
                APEXExportStatusInfo.Status = TEKST(4141)
                APEXExportStatusInfo.StatusCode = "ADDTOTIMEWAX"
                APEXExportStatusInfo.DestinationFiles = ""
                APEXExportStatusInfo.ConfirmationSent = ""
                APEXExportStatusInfo.TimewaxStatusCode = Data.Project.TimewaxStatusName
                If APEXExportStatusInfo.TimewaxStatusCode = "" Then APEXExportStatusInfo.TimewaxStatusCode = Data.Project.TimewaxStatusCode
                If APEXExportStatusInfo.TimewaxStatusCode = "" Then APEXExportStatusInfo.TimewaxStatusCode = "niet ingesteld"
                gsRALVORIAMilestones.MilestonesAddRecordSub(giNrMileStonesExported,
                                                               gsMileStonesExported,
                                                               APEXExportStatusInfo,
                                                               "",
                                                               frmInspectie.lstviewMileStones,
                                                               gsFlagMileStones,
                                                               "STATUSTIMEWAX")

            ElseIf FilePath = "" AndAlso gsTimewaxAddReportDateTimeExport = "" AndAlso sControlName.ToLower = "btnTimewaxAddReportDateTime".ToLower Then
                ' This branch records a PLANREPORTDATE milestone with both status name and code,
                ' and the code defaults to "niet ingesteld".
                APEXExportStatusInfo.Status = "Rapportagedatum ingeboekt"
                APEXExportStatusInfo.StatusCode = "PLANREPORTDATE"
                APEXExportStatusInfo.DestinationFiles = ""
                APEXExportStatusInfo.ConfirmationSent = ""
                APEXExportStatusInfo.TimewaxStatusName = Data.Project.TimewaxStatusName
                APEXExportStatusInfo.TimewaxStatusCode = Data.Project.TimewaxStatusCode
                If APEXExportStatusInfo.TimewaxStatusCode = "" Then APEXExportStatusInfo.TimewaxStatusCode = "niet ingesteld"
                gsRALVORIAMilestones.MilestonesAddRecordSub(giNrMileStonesExported,
                                                               gsMileStonesExported,
                                                               APEXExportStatusInfo,
                                                               "",
                                                               frmInspectie.lstviewMileStones,
                                                               gsFlagMileStones,
                                                               "STATUSTIMEWAX")
            End If
            ' The export date is stamped as day-month-year with dashes into the mode's global and
            ' label. A calendar export also enables the report-date button, so a report booking
            ' can only follow a calendar booking made in this session.
            If sControlName.ToLower = "btnTimewaxAddReportDateTime".ToLower Then
                gsTimewaxAddReportDateTimeExport = Format(Now, "dd-MM-yyyy")
                lblTimewaxAddReportDateTime.Text = TEKST(3978) & " " & gsTimewaxAddReportDateTimeExport
            Else
                gsTimewaxExport = Format(Now, "dd-MM-yyyy")
                lblTimewaxAddCalendarItem.Text = TEKST(3978) & " " & gsTimewaxExport
                btnTimewaxAddReportDateTime.Enabled = True
            End If

            ' Shows the done status briefly before the progress form is closed and the form is
            ' released.
            If Not IsNothing(FormProgressBarTimewax) Then
                'Werk status op
                FormProgressBarTimewax.ProgressFormShow(gsRALVORIAGeneral.SetText(3970, TEKST(3970), gsShowTranslationNumbers),
                                                        gsRALVORIAGeneral.SetText(3975, TEKST(3975), gsShowTranslationNumbers))
                Application.DoEvents()
                System.Threading.Thread.Sleep(100)
            End If

            System.Threading.Thread.Sleep(500)
            MilestonesExport.CloseTimewaxExport(FormProgressBarTimewax, True)
        End If
    End Sub

#End Region ' Timewax 2020

End Class

' Fills this form's edit fields from one delimited record string at a time, either a deskresearch
' source from gsDeskresearchRecords or a note/appointment from gsNotitiesAfspraken, read field by
' field through GetField. Both loaders set gbNietReageren to True before writing any control and
' back to False at the end. An index above zero loads that record, -1 clears the fields and
' disables them through EnableVelden, and 0 only clears them. SelectDocument_Click copies a chosen
' file into gsDirProjectAktueel and stores the copy's bare name in txtDocument, and
' btnOpenDocument_Click resolves that name against the same folder before opening it.
Imports System.IO

Partial Public Class Deskresearchbronnen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every control is reset first so nothing from the previous record remains. The record fields
    ''' used are 2 title, 3 date, 4 type, 5 document, 6 include-in-report flag, 7 conclusion and 10
    ''' to 24 for the remaining boxes.
    ''' </summary>
    Public Sub LoadDeskresearchItem(ByVal liIndexDeskresearchRecord As Integer)

        gbNietReageren = True

        lblItemName.Text = ""
        txtTitel.Text = ""
        cmbType.Text = ""
        ' Clearing Text alone would keep a selected item, so SelectedIndex -1 is set as well and
        ' the type shows as unselected until a match is found below.
        cmbType.SelectedIndex = -1
        dtpDatum.Value = Now
        chkOpnemenRapport.Checked = True
        txtDocument.Text = ""
        txtConclusie.Text = ""

        txtLocatieOpname.Text = ""
        txtHerkomstDocument.Text = ""
        txtFunctie.Text = ""
        txtTelefoonnummer.Text = ""
        lblEnriaID.Text = ""
        lblEnriaDocumentID.Text = ""
        txtNaamGeinterviewde.Text = ""
        optGevalideerdNee.Checked = True

        txtJaar.Text = ""
        txtbgVerbouwingsJaar.Text = ""
        txtbgMogelijkeVelsavia.Text = ""
        txtbgPlannen.Text = ""
        txtbgEerdereInventarisatie.Text = ""
        txtbgEerdereSanering.Text = ""
        chkbbgGeenInfo.Checked = False

        ' Index 0 leaves the cleared defaults in place. This method never re-enables the fields;
        ' it only disables them for -1.
        If liIndexDeskresearchRecord > 0 Then
            Dim lsJAN As String
            Dim lsChknbbgGeenInfo As String

            lblItemName.Text = TEKST(31) + " " + GetField(gsDeskresearchRecords(liIndexDeskresearchRecord), 2)
            txtTitel.Text = GetField(gsDeskresearchRecords(liIndexDeskresearchRecord), 2)

            Try
                ' The time part is cut off at the first space of gsDateFormat, e.g. "dd-MM-yyyy
                ' HH:mm" gives "dd-MM-yyyy", and the formatted string is converted back to a Date
                ' for Value. An unparsable field 3, or a format without a space (IndexOf gives -1
                ' and Substring throws), is logged and leaves the date at Now.
                dtpDatum.Value = Format(CDate(GetField(gsDeskresearchRecords(liIndexDeskresearchRecord), 3)), gsDateFormat.Substring(0, gsDateFormat.IndexOf(" ")))
            Catch ex As Exception
                ToDump("Error instellen dtpDatum ex=" + ex.Message)
            End Try
            chkOpnemenRapport.Checked = True
            ' Only an exact "0" unchecks the box, so an empty or missing field 6 keeps it checked.
            If GetField(gsDeskresearchRecords(liIndexDeskresearchRecord), 6) = "0" Then chkOpnemenRapport.Checked = False

            txtDocument.Text = GetField(gsDeskresearchRecords(liIndexDeskresearchRecord), 5)
            ' Line breaks are stored as "##" so the record stays on one line; "a##b" shows as two
            ' lines.
            txtConclusie.Text = GetField(gsDeskresearchRecords(liIndexDeskresearchRecord), 7).Replace("##", vbNewLine)

            txtLocatieOpname.Text = GetField(gsDeskresearchRecords(liIndexDeskresearchRecord), 11)
            txtFunctie.Text = GetField(gsDeskresearchRecords(liIndexDeskresearchRecord), 12)
            txtTelefoonnummer.Text = GetField(gsDeskresearchRecords(liIndexDeskresearchRecord), 13)

            lblEnriaID.Text = GetField(gsDeskresearchRecords(liIndexDeskresearchRecord), 10)
            txtHerkomstDocument.Text = GetField(gsDeskresearchRecords(liIndexDeskresearchRecord), 14)
            lblEnriaDocumentID.Text = GetField(gsDeskresearchRecords(liIndexDeskresearchRecord), 15)
            txtNaamGeinterviewde.Text = GetField(gsDeskresearchRecords(liIndexDeskresearchRecord), 16)
            ' Field 17 equal to "1" selects Ja; any other value, including empty, selects Nee.
            lsJAN = GetField(gsDeskresearchRecords(liIndexDeskresearchRecord), 17)
            If lsJAN = "1" Then
                optGevalideerdJa.Checked = True
            Else
                optGevalideerdNee.Checked = True
            End If

            txtJaar.Text = GetField(gsDeskresearchRecords(liIndexDeskresearchRecord), 18)
            txtbgVerbouwingsJaar.Text = GetField(gsDeskresearchRecords(liIndexDeskresearchRecord), 19)
            txtbgMogelijkeVelsavia.Text = GetField(gsDeskresearchRecords(liIndexDeskresearchRecord), 20)
            txtbgPlannen.Text = GetField(gsDeskresearchRecords(liIndexDeskresearchRecord), 21)
            txtbgEerdereInventarisatie.Text = GetField(gsDeskresearchRecords(liIndexDeskresearchRecord), 22)
            txtbgEerdereSanering.Text = GetField(gsDeskresearchRecords(liIndexDeskresearchRecord), 23)
            lsChknbbgGeenInfo = GetField(gsDeskresearchRecords(liIndexDeskresearchRecord), 24)
            ' Same rule as the validation flag: only "1" checks the box.
            If lsChknbbgGeenInfo = "1" Then
                chkbbgGeenInfo.Checked = True
            Else
                chkbbgGeenInfo.Checked = False
            End If


            ' lsJAN is reused here for the type text. It is compared with each combo item ignoring
            ' case and the first match wins; with no match the selection stays at -1 from the
            ' reset above.
            lsJAN = GetField(gsDeskresearchRecords(liIndexDeskresearchRecord), 4)
            If cmbType.Items.Count > 0 Then
                For liPos As Integer = 0 To cmbType.Items.Count - 1
                    If cmbType.Items(liPos).ToString.ToLower = lsJAN.ToLower Then
                        cmbType.SelectedIndex = liPos
                        cmbType.Focus()
                        cmbType.SelectionStart = 0
                        ' DoEvents processes pending window messages while gbNietReageren is still
                        ' True, so handlers run during this call see the flag set.
                        Application.DoEvents()
                        Exit For
                    End If
                Next
            End If
        ElseIf liIndexDeskresearchRecord = -1 Then
            EnableVelden(False)
        End If

        ' Reset only after every control, including the combo, has been written.
        gbNietReageren = False

    End Sub


    ''' <summary>
    ''' Same pattern as LoadDeskresearchItem with fewer fields: 2 title, 3 date, 4 document and 5
    ''' conclusion. cmbType, the txtbg boxes and chkbbgGeenInfo are not reset here, so they keep
    ''' whatever the form last showed, and the include box is set to checked without being read from
    ''' the record.
    ''' </summary>
    Public Sub LoadNotitieAfspraak(ByVal liIndexNotitiesAfspraken As Integer)

        gbNietReageren = True

        lblItemName.Text = ""
        txtTitel.Text = ""
        dtpDatum.Value = Now
        chkOpnemenRapport.Checked = True
        txtDocument.Text = ""
        txtConclusie.Text = ""

        txtLocatieOpname.Text = ""
        txtHerkomstDocument.Text = ""
        txtFunctie.Text = ""
        txtTelefoonnummer.Text = ""
        lblEnriaID.Text = ""
        lblEnriaDocumentID.Text = ""
        txtNaamGeinterviewde.Text = ""
        optGevalideerdNee.Checked = True

        txtJaar.Text = ""

        If liIndexNotitiesAfspraken > 0 Then

            lblItemName.Text = TEKST(31) + " " + GetField(gsNotitiesAfspraken(liIndexNotitiesAfspraken), 2)
            txtTitel.Text = GetField(gsNotitiesAfspraken(liIndexNotitiesAfspraken), 2)

            Try
                ' Same date conversion and fallback to Now as in LoadDeskresearchItem.
                dtpDatum.Value = Format(CDate(GetField(gsNotitiesAfspraken(liIndexNotitiesAfspraken), 3)), gsDateFormat.Substring(0, gsDateFormat.IndexOf(" ")))
            Catch ex As Exception
                ToDump("Error instellen dtpDatum ex=" + ex.Message)
            End Try

            txtDocument.Text = GetField(gsNotitiesAfspraken(liIndexNotitiesAfspraken), 4)
            txtConclusie.Text = GetField(gsNotitiesAfspraken(liIndexNotitiesAfspraken), 5).Replace("##", vbNewLine)

        ElseIf liIndexNotitiesAfspraken = -1 Then
            EnableVelden(False)
        End If

        gbNietReageren = False

    End Sub

    ''' <summary>
    ''' True enables and False disables the listed controls. The txtbg boxes and chkbbgGeenInfo are
    ''' not in this list.
    ''' </summary>
    Public Sub EnableVelden(ByVal lbModus As Boolean)

        lblItemName.Enabled = lbModus
        txtTitel.Enabled = lbModus
        cmbType.Enabled = lbModus
        dtpDatum.Enabled = lbModus
        chkOpnemenRapport.Enabled = lbModus
        txtDocument.Enabled = lbModus
        txtConclusie.Enabled = lbModus
        btnSelectDocument.Enabled = lbModus
        btnOpenDocument.Enabled = lbModus
        btnEditRALVORIAMarker.Enabled = lbModus
        ' Without a camera the picture button keeps its current state.
        If gbCameraAvailable Then btnTakePicture.Enabled = lbModus
        ' Placed after the camera line so it overrides lbModus: when the photo-button setting is
        ' "1", an exchange folder is set and the form is not in preparation mode, the button ends
        ' disabled even for True.
        If gsButtonFotosNietTonen = "1" And gsDirUitwisselmapFotos <> "" And gbModusVoorbereiding = False Then btnTakePicture.Enabled = False

        txtLocatieOpname.Enabled = lbModus
        txtHerkomstDocument.Enabled = lbModus
        txtFunctie.Enabled = lbModus
        txtTelefoonnummer.Enabled = lbModus
        lblEnriaID.Enabled = lbModus
        lblEnriaDocumentID.Enabled = lbModus
        txtNaamGeinterviewde.Enabled = lbModus
        optGevalideerdJa.Enabled = lbModus
        optGevalideerdNee.Enabled = lbModus

        txtJaar.Enabled = lbModus

    End Sub


    Private Sub tstrpClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstrpClose.Click
        Me.Close()
    End Sub


    Private Sub SelectDocument_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectDocument.Click

        Dim lsDesc As String = ""
        Dim lsFilter As String = ""
        Dim lsSelPath As String = ""
        Dim lsSelFile As String = ""
        Dim lsModus As String = ""

        Dim loButtonObject As Button
        Dim loTextBoxObject As TextBox

        Dim lsRedirectPath As String = ""

        loButtonObject = CType(sender, Windows.Forms.Button)

        ' The current document text is split at its last backslash, e.g. "C:\docs\a.pdf" gives
        ' folder "C:\docs\" and name "a.pdf". A bare name such as "P1_a.pdf" yields no folder, so
        ' the last folder saved in the ini for the calling mode is used, with gsDirProject as
        ' default.
        If loButtonObject.Name = "btnSelectDocument" Then
            lsDesc = TEKST(32)
            lsSelFile = txtDocument.Text
            lsSelPath = ""
            If lsSelFile <> "" Then
                If lsSelFile.LastIndexOf("\") > -1 Then
                    lsSelPath = lsSelFile.Substring(0, lsSelFile.LastIndexOf("\") + 1)
                    lsSelFile = lsSelFile.Substring(lsSelFile.LastIndexOf("\") + 1)
                End If
            End If
            If lsSelPath = "" Then
                If lblAanroepModus.Text = "NOTITIES" Then
                    lsSelPath = IniFileVelsaviaIni.GetAppSetting("Last", "SelectFileNotititiesAfspraken", gsDirProject)
                Else
                    lsSelPath = IniFileVelsaviaIni.GetAppSetting("Last", "SelectFileDeskresearch", gsDirProject)
                End If
            End If
            loTextBoxObject = txtDocument
            lsModus = "FILE"
            ' The filter pairs the description from TEKST(33) with the all-files pattern.
            lsFilter = TEKST(33) + "|*.*"
        End If

        If lsModus = "DIR" Then
            With Me.FolderBrowserDialog1
                .Description = lsDesc
                .SelectedPath = lsSelFile
                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    If loButtonObject.Name = "btnBrowseDirDatabase" Or loButtonObject.Name = "btnBrowseDirConfigCentraal" Then
                        If ProperPath(lsSelFile).ToLower <> ProperPath(.SelectedPath).ToLower Then
                            gbConfigFromStart = True
                        End If
                    End If
                    loTextBoxObject.Text = ProperPath(.SelectedPath)
                End If
            End With
        Else
            With Me.OpenFileDialog1
                .Title = TEKST(2210)
                .CheckFileExists = True
                .Multiselect = False
                .RestoreDirectory = True
                .Filter = lsFilter
                .FileName = lsSelFile
                .InitialDirectory = lsSelPath
                If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    ' Only the file name is kept and the project name is added in front unless
                    ' already present: project "P1" and "a.pdf" give "P1_a.pdf".
                    lsSelFile = .FileName.Substring(.FileName.LastIndexOf("\") + 1)
                    If Not lsSelFile.StartsWith(gsProjnaam + "_") Then
                        lsSelFile = gsProjnaam + "_" + lsSelFile
                    End If
                    ' On a clash the extension is split off at the last dot and a counter from 1
                    ' is tried until free, giving "P1_a_1.pdf", then "P1_a_2.pdf". A name without
                    ' a dot gets an empty extension, e.g. "P1_a_1.".
                    If File.Exists(gsDirProjectAktueel + lsSelFile) Then
                        Dim lsPostfix As String
                        lsPostfix = ""
                        If lsSelFile.LastIndexOf(".") > -1 Then
                            lsPostfix = lsSelFile.Substring(lsSelFile.LastIndexOf(".") + 1)
                            lsSelFile = lsSelFile.Substring(0, lsSelFile.LastIndexOf("."))
                        End If
                        Dim liTealler As Integer = 0
                        Do
                            liTealler += 1
                            If Not File.Exists(gsDirProjectAktueel + lsSelFile + "_" + liTealler.ToString + "." + lsPostfix) Then
                                lsSelFile = lsSelFile + "_" + liTealler.ToString + "." + lsPostfix
                                Exit Do
                            End If
                        Loop
                    End If
                    ' A full drive path gets the \\?\ prefix. File.Copy does not overwrite, which
                    ' is why a free name is found first. A failed copy is not caught in this handler.
                    File.Copy(If(.FileName Like "?:\*", "\\?\", "") + .FileName, If(gsDirProjectAktueel Like "?:\*", "\\?\", "") + gsDirProjectAktueel + lsSelFile)

                    ' The source folder, with trailing backslash, is saved under the key matching
                    ' lblAanroepModus so the next dialog in that mode starts there.
                    If loButtonObject.Name = "btnSelectDocument" Then
                        If lblAanroepModus.Text = "NOTITIES" Then
                            IniFileVelsaviaIni.WriteString("Last", "SelectFileNotititiesAfspraken", .FileName.Substring(0, .FileName.LastIndexOf("\") + 1))
                        Else
                            IniFileVelsaviaIni.WriteString("Last", "SelectFileDeskresearch", .FileName.Substring(0, .FileName.LastIndexOf("\") + 1))
                        End If
                    End If
                    ' Only the copied file's name is stored, not its path; btnOpenDocument_Click
                    ' later prefixes gsDirProjectAktueel.
                    loTextBoxObject.Text = lsSelFile
                End If
            End With
        End If

    End Sub

    Private Sub btnOpenDocument_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenDocument.Click

        Dim lsOpenDoc As String

        If txtDocument.Text = "" Then Exit Sub

        Try
            'Notepad.exe zoveel mogelijk voorkomen
            lsOpenDoc = txtDocument.Text
            ' A full path that exists is used as is; otherwise the text is tried as a name inside
            ' the current project folder, and if neither exists the unchanged text is passed on.
            If Not File.Exists(lsOpenDoc) Then
                If File.Exists(gsDirProjectAktueel + lsOpenDoc) Then
                    lsOpenDoc = gsDirProjectAktueel + lsOpenDoc
                End If
            End If
            lsOpenDoc = FotosOnFlowpanel.FileNameJPG2JHT(lsOpenDoc) 'dan opent imageviewer
            ' Process.Start opens the file with the program associated with it; any failure, such
            ' as a missing file, is shown to the user with TEKST(36) and the exception message
            ' instead of being raised.
            Process.Start(lsOpenDoc)
        Catch ex As Exception
            MsgBox(TEKST(36) + " (" + ex.Message + ")", vbInformation, gsSoftwareNaam)
        End Try
    End Sub

End Class

' Handles the form's Load event by laying out and captioning the controls, loading stored settings
' into them and filling the results grid before the form is shown. It leaves early, setting
' _results(0).Result and closing the form, when _isActivated is false or when the lab info file
' gives no value for the active lab index. The flags _isLoaded and _isSaving choose between two
' layouts: one stacks the detail labels and text boxes from measured heights, the other only moves
' the tab control. The grid is built in a fixed order: combo box lists first, from _lookupValues
' and the analyse method names, then one row per collected name, each completed through
' FillRowFromSelection. It ends by calling RowSelectionChanged and by dropping the settings tab
' when ValideerAlgemeneTabblad fails.
Imports Localization
Imports Utilities

Partial Public Class frmLabOpdrachtDetect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Wordt afgevuurd nadat het formulier is geladen.
    ''' </summary>
    ''' <param name="sender">De afvuurder van het event.</param>
    ''' <param name="e">De event-argumenten.</param>
    Private Sub HandleFormLoad(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        Dim entryCount As Integer
        Dim cboOveraarsen As DataGridViewComboBoxColumn = New DataGridViewComboBoxColumn
        _monsterCount = 0
        ' With _monsterCount at 0 this creates an array with one element, index 0, so the
        ' _results(0) writes below always have a slot.
        _results = New OpdrachtResult(_monsterCount) {}

        Dim tmpBuffer As String
        Dim tmpTekst As String

        ' Without activation the form records a result and closes at once, before any layout or
        ' file reading.
        If Not _isActivated Then
            _results(0).Result = ModuleLoader.GetStringById(26246)
            Me.Close()
            Exit Sub
        End If

        _textProvider.Activation = ModuleLoader.GetStringById(26272)
        ' Runs before any TEKST call below, all of which pass FileTransferHelpers.Entries.
        FileTransferHelpers.SyncEntriesFile(entryCount, _centralConfigDirectory)

        ' Not binds tighter than And here, so this branch runs only when _isLoaded is false and
        ' _isSaving is true.
        If Not _isLoaded And _isSaving Then

            GetMainMenu().Font = _boldFont
            ' Stacks the tool strip directly under the menu and the comm label under the tool
            ' strip, using each control's current height.
            GetMainToolStrip().Top = GetMainMenu().Top + GetMainMenu().Height
            GetCommLabel().Top = GetMainToolStrip().Top + GetMainToolStrip().Height
            GetCommLabel().SendToBack()
            GetPictureBox1().Top = GetCommLabel().Top - 12

            GetMainToolStrip().BringToFront()

            GetRadioButton2().Font = _checkboxOptionsFont
            GetRadioButton1().Font = _checkboxOptionsFont
            ' Puts RadioButton1 20 pixels to the right of RadioButton2, using RadioButton2's width
            ' after its font change.
            GetRadioButton1().Left = GetRadioButton2().Left + GetRadioButton2().Width + 20

            GetSearchTextBox().Font = _inventoryFont
            GetTextBox2().Font = _inventoryFont
            GetTextBox1().Font = _inventoryFont
            GetInputTextBox().Font = _inventoryFont
            GetPathTextBox().Font = _inventoryFont
            GetLogTextBox().Font = _inventoryFont
            GetTextBox4().Font = _inventoryFont
            GetTextBox3().Font = _inventoryFont
            GetTextBox7().Font = _inventoryFont
            GetTextBox6().Font = _inventoryFont
            GetTextBox5().Font = _inventoryFont

            ' Measures a text row for the new font: AutoSize lets Label14 take its natural height,
            ' which is read and kept before AutoSize is turned off and the width restored.
            Dim intlabelwidth As Integer = GetLabel14().Width ' Originele labelbreedte
            GetLabel14().AutoSize = True
            GetLabel14().Font = _inventoryFont
            Dim introwheight As Integer = GetLabel14().Height ' Hoogtemaat uitlezen
            GetLabel14().AutoSize = False ' Label terug op originele instelling

            GetResultLabel().Font = _inventoryFont
            GetLabel7().Font = _inventoryFont
            GetLabel6().Font = _inventoryFont

            ' The measured height goes to every label in the stack, so all rows are the same
            ' height whatever the font. Example: Label14.Top 10 and height 20 gives intTopLabel
            ' 33, and after the next row 33 + 20 + 3 = 56.
            GetLabel14().Width = intlabelwidth
            GetLabel14().Height = introwheight
            GetResultLabel().Height = introwheight
            GetLabel7().Height = introwheight
            GetLabel6().Height = introwheight

            Dim intTopLabel As Integer = GetLabel14().Top + GetLabel14().Height + 3

            ' Labels placed at the same Top share one row; each text box further down sits 2
            ' pixels above its label.
            GetResultLabel().Top = intTopLabel
            GetDateLabel().Top = intTopLabel

            intTopLabel = intTopLabel + (GetResultLabel().Height + 3)

            GetLabel7().Top = intTopLabel
            GetCountLabel().Top = intTopLabel

            intTopLabel = intTopLabel + (GetLabel7().Height + 3)
            GetLabel6().Top = intTopLabel
            GetLabel8().Top = intTopLabel

            intTopLabel = intTopLabel + (GetLabel6().Height + 7)
            GetLabel16().Top = intTopLabel

            intTopLabel = intTopLabel + (GetLabel16().Height + 7)
            GetPanel1().Top = intTopLabel - 2
            GetTimeLabel().Top = intTopLabel

            ' Centres the time label against the radio button height when the two differ by more
            ' than 2 pixels. Example: 24 and 16 give a difference of 8, so Top becomes Panel1.Top
            ' + 4.
            If GetRadioButton1().Height - GetTimeLabel().Height > 2 Then GetTimeLabel().Top = CInt(GetPanel1().Top + (GetRadioButton1().Height - GetTimeLabel().Height) / 2)

            ' The second column of fields starts again from the input text box, not from the label
            ' stack above.
            intTopLabel = GetInputTextBox().Top + GetInputTextBox().Height + 7
            GetPathTextBox().Top = intTopLabel - 2
            GetHeaderLabel().Top = intTopLabel

            intTopLabel = intTopLabel + (GetPathTextBox().Height + 7)
            GetLogTextBox().Top = intTopLabel - 2
            GetErrorLabel().Top = intTopLabel

            intTopLabel = intTopLabel + (GetLogTextBox().Height + 7)
            GetLabel1().Top = intTopLabel

            intTopLabel = intTopLabel + (GetLabel1().Height + 7)
            GetTextBox4().Top = intTopLabel - 2
            GetTextBox3().Top = intTopLabel - 2
            GetTextBox7().Top = intTopLabel - 2
            GetLabel4().Top = intTopLabel

            intTopLabel = intTopLabel + (GetTextBox7().Height + 7)
            GetTextBox6().Top = intTopLabel - 2
            GetLabel3().Top = intTopLabel

            intTopLabel = intTopLabel + (GetTextBox6().Height + 7)
            GetTextBox5().Top = intTopLabel - 2
            GetLabel2().Top = intTopLabel

            intTopLabel = intTopLabel + (GetTextBox5().Height + 7)
            ' The splitter's height is set to the running total, which ends 7 pixels below
            ' TextBox5.
            GetDetectSplitter().Height = intTopLabel

            intTopLabel = GetDetectSplitter().Top + GetDetectSplitter().Height + 2
            GetSearchTextBox().Top = intTopLabel - 2
            GetSearchLabel().Top = intTopLabel

            ' Puts the start button 10 pixels above the bottom of the results tab.
            GetStartButton().Top = GetResultsTab().Height - GetStartButton().Height - 10

            ' The search box grows down to 5 pixels above the start button, but only when there is
            ' room for that.
            If GetStartButton().Top - GetSearchTextBox().Top > 5 Then
                GetSearchTextBox().Height = GetStartButton().Top - GetSearchTextBox().Top - 5
            End If

        Else
            ' In the other layout only the tab control moves, to a fixed Top of 124.
            GetMainTabs().Top = 124
        End If

        ' Standaardwaarde
        _results(0).Result = ModuleLoader.GetStringById(26338)

        ' Formulier Layout
        GetMainTabs().Left = 5 : GetMainTabs().Width = Me.Width - 25 : GetMainTabs().Height = Me.Height - 168

        GetResultsGrid().Left = 10 : GetResultsGrid().Top = 15 : GetResultsGrid().Width = GetSettingsTab().Width - 25

        GetResultsGrid().Left = 10

        ' The detail panel is 80 high and sits 20 pixels above the bottom of the settings tab; the
        ' grid ends 30 pixels above it. Example: a tab height of 500 puts the panel at 400 and
        ' makes the grid 370 high.
        GetDetailPanel().Height = 80 : GetDetailPanel().Width = GetResultsGrid().Width - GetOkButton().Width - 10
        GetDetailPanel().Top = GetSettingsTab().Height - GetDetailPanel().Height - 20

        GetResultsGrid().Height = GetDetailPanel().Top - 30

        ' Content Lay-Out
        GetFooterLabel().Left = 20 : GetFooterLabel().Width = GetSettingsTab().Width - 60
        GetFooterLabel().BackColor = Color.Transparent
        GetFooterLabel().Text = ""

        GetNoteLabel().Left = 10 : GetNoteLabel().Width = GetSettingsTab().Width - 40
        GetNoteLabel().BackColor = Color.Transparent
        GetNoteLabel().Text = _textProvider.TEKST(70, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26350))

        GetDescriptionLabel().Left = 20 : GetDescriptionLabel().Width = GetSettingsTab().Width - 60
        GetDescriptionLabel().BackColor = Color.Transparent
        GetDescriptionLabel().Text = ""

        GetProgressLabel().Left = 20 : GetProgressLabel().Width = GetSettingsTab().Width - 60
        GetProgressLabel().BackColor = Color.Transparent
        GetProgressLabel().Text = ""

        GetDetectSplitter().Width = GetResultsTab().Width
        ' Splits the splitter in half; CInt rounds the .5 of an odd width to the nearest even
        ' number. Each panel keeps at least 290 pixels.
        GetDetectSplitter().SplitterDistance = CInt(GetDetectSplitter().Width / 2)
        GetDetectSplitter().Panel1MinSize = 290
        GetDetectSplitter().Panel2MinSize = 290

        GetMainTabs().Font = _baseFont

        Me.Icon = _formIcon
        Me.Text = _SoftwareNaam & ModuleLoader.GetStringById(26356) & _textProvider.TEKST(29, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26366))

        ' Each caption is taken from _textProvider.TEKST with a numeric key, the synced entries
        ' and a resource string.
        GetResultsTab().Text = _textProvider.TEKST(32, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26372))
        GetInfoLabel().Text = _textProvider.TEKST(33, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26378))
        GetStartButton().Text = _textProvider.TEKST(34, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26384))
        GetLabel15().Text = _textProvider.TEKST(35, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26390))
        GetLabel8().Text = _textProvider.TEKST(36, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26396))
        GetRadioButton1().Text = _textProvider.TEKST(37, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26402))
        GetRadioButton2().Text = _textProvider.TEKST(38, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26408))
        GetCountLabel().Text = _textProvider.TEKST(39, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26414))
        GetTimeLabel().Text = _textProvider.TEKST(40, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26420))
        GetDateLabel().Text = _textProvider.TEKST(41, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26426))
        GetLabel1().Text = _textProvider.TEKST(42, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26432))
        GetLabel2().Text = _textProvider.TEKST(44, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26438))
        GetLabel3().Text = _textProvider.TEKST(45, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26444))
        GetLabel4().Text = _textProvider.TEKST(30, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26450))
        GetLabel5().Text = _textProvider.TEKST(43, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26456))
        GetErrorLabel().Text = _textProvider.TEKST(44, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26462))
        GetHeaderLabel().Text = _textProvider.TEKST(45, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26468))
        GetTitleLabel().Text = _textProvider.TEKST(30, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26474))
        GetValueLabel().Text = _textProvider.TEKST(47, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26480))

        ' The five labels repeat the caption just set on ValueLabel, so they have to follow that
        ' line.
        GetLabel12().Text = GetValueLabel().Text
        GetLabel13().Text = GetValueLabel().Text
        GetLabel9().Text = GetValueLabel().Text
        GetLabel10().Text = GetValueLabel().Text
        GetLabel11().Text = GetValueLabel().Text

        GetSearchLabel().Text = _textProvider.TEKST(48, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26486))
        GetSettingsTab().Text = _textProvider.TEKST(49, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26492))
        GetOkButton().Text = _textProvider.TEKST(50, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26498))
        GetNoteLabel().Text = _textProvider.TEKST(51, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26504))
        GetFileMenuItem().Text = _textProvider.TEKST(52, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26510))
        GetExportMenuItem().Text = _textProvider.TEKST(53, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26516))
        ' The refresh and save buttons take their text from the menu items, so those items must be
        ' captioned first.
        GetRefreshButton().Text = GetExportMenuItem().Text
        GetPrintMenuItem().Text = _textProvider.TEKST(54, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26522))
        GetSaveButton().Text = GetPrintMenuItem().Text
        GetSaveButton().ToolTipText = GetPrintMenuItem().Text
        GetLabel16().Text = _textProvider.TEKST(99, FileTransferHelpers.Entries, ModuleLoader.GetStringById(26528))

        _pendingSettings = New SettingsModels.IniFile(_labInfoFile)
        ' The section name is built by adding _activeLaboIndex to a resource string, so each lab
        ' index reads its own section.
        GetLabel14().Text = _pendingSettings.ReadValue(ModuleLoader.GetStringById(26534) & _activeLaboIndex.ToString, ModuleLoader.GetStringById(26562), "")

        ' An empty value means the active lab has no entry: the user gets a message, a result is
        ' recorded and the form closes before the grid is touched.
        If GetLabel14().Text = "" Then
            MsgBox(ModuleLoader.GetStringById(26574), MsgBoxStyle.Information, _SoftwareNaam)
            _results(0).Result = ModuleLoader.GetStringById(26900)
            Me.Close()
            Exit Sub
        End If

        GetCommLabel().Text = Trim(_projectCode & ModuleLoader.GetStringById(26914) & _displayText)
        GetResultLabel().Text = _projectCode

        GetLabel7().Text = _projectAddress
        GetLabel6().Text = _contactEmail

        ' Each of the ten text boxes gets one value from the config file, with an empty string
        ' when the value is absent.
        Dim configReader As SettingsModels.IniFile = New SettingsModels.IniFile(_configFile)

        tmpBuffer = configReader.ReadValue(ModuleLoader.GetStringById(26920), ModuleLoader.GetStringById(26958), "")
        GetTextBox2().Text = tmpBuffer
        tmpBuffer = configReader.ReadValue(ModuleLoader.GetStringById(27006), ModuleLoader.GetStringById(27044), "")
        GetTextBox1().Text = tmpBuffer
        tmpBuffer = configReader.ReadValue(ModuleLoader.GetStringById(27096), ModuleLoader.GetStringById(27134), "")
        GetInputTextBox().Text = tmpBuffer
        tmpBuffer = configReader.ReadValue(ModuleLoader.GetStringById(27168), ModuleLoader.GetStringById(27206), "")
        GetPathTextBox().Text = tmpBuffer
        tmpBuffer = configReader.ReadValue(ModuleLoader.GetStringById(27242), ModuleLoader.GetStringById(27280), "")
        GetLogTextBox().Text = tmpBuffer
        tmpBuffer = configReader.ReadValue(ModuleLoader.GetStringById(27322), ModuleLoader.GetStringById(27360), "")
        GetTextBox4().Text = tmpBuffer
        tmpBuffer = configReader.ReadValue(ModuleLoader.GetStringById(27410), ModuleLoader.GetStringById(27448), "")
        GetTextBox3().Text = tmpBuffer
        tmpBuffer = configReader.ReadValue(ModuleLoader.GetStringById(27502), ModuleLoader.GetStringById(27540), "")
        GetTextBox7().Text = tmpBuffer
        tmpBuffer = configReader.ReadValue(ModuleLoader.GetStringById(27576), ModuleLoader.GetStringById(27614), "")
        GetTextBox6().Text = tmpBuffer
        tmpBuffer = configReader.ReadValue(ModuleLoader.GetStringById(27652), ModuleLoader.GetStringById(27690), "")
        GetTextBox5().Text = tmpBuffer

        Dim tmpDatagrid As DataGridView = GetResultsGrid()

        ' Uses the same flag test as the layout branch, so the grid font matches the layout chosen
        ' above; otherwise a fixed 12 point font with 30 pixel rows is used.
        If Not _isLoaded And _isSaving Then
            tmpDatagrid.Font = _gridFont
            tmpDatagrid.RowTemplate.Height = _commonModule.GetHeightDatagridRowFontSize(_gridFont)
            tmpDatagrid.Rows(0).Height = tmpDatagrid.RowTemplate.Height
        Else
            tmpDatagrid.Font = New Font(ModuleLoader.GetStringById(27734), 12, FontStyle.Regular)
            tmpDatagrid.RowTemplate.Height = 30
            tmpDatagrid.Rows(0).Height = 30
        End If
        tmpDatagrid.AllowUserToAddRows = True
        tmpDatagrid.AllowUserToDeleteRows = True
        tmpDatagrid.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
        tmpDatagrid.BorderStyle = BorderStyle.None
        tmpDatagrid.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        tmpDatagrid.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        tmpDatagrid.ShowEditingIcon = False
        tmpDatagrid.ColumnHeadersHeight = 53
        tmpDatagrid.MultiSelect = False
        ' Clears only this local reference; the grid itself is used again below through
        ' GetResultsGrid.
        tmpDatagrid = Nothing

        Dim tmpScherm As Rectangle = Screen.PrimaryScreen.Bounds
        ' Column widths are fractions of the primary screen width minus 95, not of the form width.
        ' Example: a 1920 wide screen gives 1825, so 0.1 gives 182 after rounding, 0.32 gives 584
        ' and 0.15 gives 274.
        Dim tmpScreenWidth As Integer = tmpScherm.Width - 45 - 50

        With GetResultsGrid().Columns(ModuleLoader.GetStringById(27748))
            .HeaderText = _textProvider.TEKST(55, FileTransferHelpers.Entries, ModuleLoader.GetStringById(27774))
            .ToolTipText = _textProvider.TEKST(56, FileTransferHelpers.Entries, ModuleLoader.GetStringById(27780))
            .Width = tmpScreenWidth * 0.1
            .Visible = True
        End With

        With GetResultsGrid().Columns(ModuleLoader.GetStringById(27786))
            .HeaderText = _textProvider.TEKST(57, FileTransferHelpers.Entries, ModuleLoader.GetStringById(27816))
            .ToolTipText = _textProvider.TEKST(58, FileTransferHelpers.Entries, ModuleLoader.GetStringById(27822))
            .Width = tmpScreenWidth * 0.1
        End With

        With GetResultsGrid().Columns(ModuleLoader.GetStringById(27828))
            .HeaderText = _textProvider.TEKST(59, FileTransferHelpers.Entries, ModuleLoader.GetStringById(27852))
            .ToolTipText = _textProvider.TEKST(60, FileTransferHelpers.Entries, ModuleLoader.GetStringById(27858))
            .Width = tmpScreenWidth * 0.1
        End With

        With GetResultsGrid().Columns(ModuleLoader.GetStringById(27864))
            .Width = tmpScreenWidth * 0.1
            .HeaderText = _textProvider.TEKST(61, FileTransferHelpers.Entries, ModuleLoader.GetStringById(27876))
            .ToolTipText = _textProvider.TEKST(62, FileTransferHelpers.Entries, ModuleLoader.GetStringById(27882))
        End With

        With GetResultsGrid().Columns(GetTextBoxColumn4().Index)
            .Width = tmpScreenWidth * 0.08
            .HeaderText = _textProvider.TEKST(63, FileTransferHelpers.Entries, ModuleLoader.GetStringById(27888))
            .ToolTipText = _textProvider.TEKST(64, FileTransferHelpers.Entries, ModuleLoader.GetStringById(27894))
        End With

        With GetResultsGrid().Columns(ModuleLoader.GetStringById(27900))
            .Width = tmpScreenWidth * 0.32
            .HeaderText = _textProvider.TEKST(65, FileTransferHelpers.Entries, ModuleLoader.GetStringById(27930))
            .ToolTipText = _textProvider.TEKST(66, FileTransferHelpers.Entries, ModuleLoader.GetStringById(27936))
        End With

        With GetResultsGrid().Columns(ModuleLoader.GetStringById(27942))
            .Width = tmpScreenWidth * 0.15
            .HeaderText = _textProvider.TEKST(67, FileTransferHelpers.Entries, ModuleLoader.GetStringById(27964))
            .ToolTipText = _textProvider.TEKST(68, FileTransferHelpers.Entries, ModuleLoader.GetStringById(27970))
        End With

        ' The button column has no header text and a fixed width of 50, outside the screen based
        ' fractions.
        With GetResultsGrid().Columns(GetButtonColumn1().Index)
            .HeaderText = ""
            .ToolTipText = _textProvider.TEKST(69, FileTransferHelpers.Entries, ModuleLoader.GetStringById(27976))
            .Width = 50
            .Visible = True
        End With

        ' This string collects names that must not be offered; it grows as names are added below.
        Dim tekenreeksOveraarsen As String = ModuleLoader.GetStringById(27982)
        cboOveraarsen = CType(GetResultsGrid().Columns(ModuleLoader.GetStringById(27988)), DataGridViewComboBoxColumn)

        Dim tmpOveraars As ListBox = New ListBox : tmpOveraars.Sorted = True

        ' _lookupValues is read from index 1 to _lookupIndex.
        If _lookupIndex > 0 Then
            For cnt As Integer = 1 To _lookupIndex

                tmpBuffer = FileTransferHelpers.ExtractField(_lookupValues(cnt), 4)

                ' Not applies to the whole comparison, so an entry is kept only when its field 4
                ' is not found in the collected string.
                If Not tekenreeksOveraarsen.ToLower.IndexOf(ModuleLoader.GetStringById(28014) & tmpBuffer.ToLower & ModuleLoader.GetStringById(28020)) <> -1 Then

                    ' Pads the field on the left to a length of at least 50 before the sorted
                    ' ListBox orders the entries.
                    While tmpBuffer.Length < 50
                        tmpBuffer = ModuleLoader.GetStringById(28026) & tmpBuffer
                    End While

                    tmpOveraars.Items.Add(tmpBuffer & ModuleLoader.GetStringById(28032) & _lookupValues(cnt))

                End If

            Next
        End If

        tmpOveraars.Refresh()
        GetResultList().Items.Clear()

        With cboOveraarsen
            .Items.Clear()

            If tmpOveraars.Items.Count > 0 Then
                ' The sorted ListBox is read by zero based index, so cnt - 1 is used.
                For cnt As Integer = 1 To tmpOveraars.Items.Count

                    tmpBuffer = FileTransferHelpers.ExtractField(tmpOveraars.Items(cnt - 1).ToString, 5)

                    ' Appending each added name to the collected string keeps a name from being
                    ' added twice, and also skips names already in the starting string.
                    If tekenreeksOveraarsen.ToLower.IndexOf(ModuleLoader.GetStringById(28038) & tmpBuffer.ToLower & ModuleLoader.GetStringById(28044)) = -1 Then
                        .Items.Add(tmpBuffer)
                        tekenreeksOveraarsen = tekenreeksOveraarsen & tmpBuffer & ModuleLoader.GetStringById(28050)
                        GetResultList().Items.Add(ModuleLoader.GetStringById(28056) & tmpBuffer)
                    End If

                Next
            End If
        End With

        ' The grid is emptied here so the rows added below are the only rows.
        GetResultsGrid().Rows.Clear()

        cboOveraarsen = CType(GetResultsGrid().Columns(ModuleLoader.GetStringById(28064)), DataGridViewComboBoxColumn)
        With cboOveraarsen
            .Items.Clear()

            _packageItems = FileTransferHelpers.GetAnalyseMethodNames()

            ' Element 0 of the analyse method names is skipped; the combo list takes elements 1
            ' onward.
            If _packageItems.Length > 1 Then
                For cnt As Integer = 1 To _packageItems.Length - 1
                    .Items.Add(_packageItems(cnt))
                Next
            End If
        End With

        ' The lab info file is read again for two more values of the active lab index.
        _pendingSettings = New SettingsModels.IniFile(_labInfoFile)

        _monsterName = _pendingSettings.ReadValue(ModuleLoader.GetStringById(28094) & _activeLaboIndex.ToString, ModuleLoader.GetStringById(28122), "")

        _sampleNote = _pendingSettings.ReadValue(ModuleLoader.GetStringById(28158) & _activeLaboIndex.ToString, ModuleLoader.GetStringById(28186), "")

        If GetResultList().Items.Count > 0 Then

            ' The first pass counts the rows needed, so they can be added in one call before they
            ' are filled by index.
            Dim tmpTeller As Integer = 0
            For cnt As Integer = 1 To GetResultList().Items.Count

                tmpBuffer = FileTransferHelpers.ExtractField(GetResultList().Items(cnt - 1).ToString, 3)

                ' Names that are empty or found in _errorText are skipped and get no row.
                If tmpBuffer = "" OrElse _errorText.ToLower.IndexOf(ModuleLoader.GetStringById(28232) & tmpBuffer.ToLower & ModuleLoader.GetStringById(28238)) <> -1 Then Continue For
                tmpTeller += 1
            Next cnt

            If tmpTeller > 0 Then
                GetResultsGrid().Rows.Add(tmpTeller)
            End If

            ' The second pass has to skip the same names as the first, because tmpTeller - 1 is
            ' used as the row index of the rows just added.
            tmpTeller = 0

            For cnt As Integer = 1 To GetResultList().Items.Count

                tmpBuffer = FileTransferHelpers.ExtractField(GetResultList().Items(cnt - 1).ToString, 3)

                If tmpBuffer = "" OrElse _errorText.ToLower.IndexOf(ModuleLoader.GetStringById(28244) & tmpBuffer.ToLower & ModuleLoader.GetStringById(28250)) <> -1 Then Continue For

                tmpTeller += 1
                GetResultsGrid().Rows.Item(tmpTeller - 1).Cells(GetComboBoxColumn1().Index).Value = tmpBuffer
                ' FillRowFromSelection gets the name and the row index, and it runs before the
                ' cell read below.
                FillRowFromSelection(sender, e, tmpBuffer, tmpTeller - 1)

                tmpTekst = ""

                ' A failed read of the cell leaves tmpTekst empty, so the row keeps no value in
                ' the second combo column.
                Try
                    tmpTekst = CType(GetResultsGrid().Rows.Item(tmpTeller - 1).Cells(ModuleLoader.GetStringById(28256)).Value, String)
                Catch ex As Exception

                End Try

                If tmpTekst <> "" Then
                    tmpTekst = _commonModule.TypeMonsterTekstToCode(tmpTekst)

                    Try
                        ' A text that converts to the resource code selects _sampleNote; any other
                        ' non-empty text selects _monsterName.
                        If tmpTekst = ModuleLoader.GetStringById(28268) Then tmpTekst = _sampleNote Else tmpTekst = _monsterName

                        Dim tmpGevonden As Boolean = False
                        If _packageItems.Length > 1 Then
                            ' Compares without case against the analyse method names from index 1,
                            ' the same ones given to the combo list.
                            For cntx As Integer = 1 To _packageItems.Length - 1
                                If _packageItems(cntx).ToLower = tmpTekst.ToLower Then tmpGevonden = True
                            Next
                        End If

                        ' The cell is set only when the name is in the list, so it holds only
                        ' values the combo list offers.
                        If tmpGevonden Then GetResultsGrid().Rows.Item(tmpTeller - 1).Cells(GetComboBoxColumn2().Index).Value = tmpTekst

                    Catch ex As Exception

                    End Try
                End If

            Next
        End If

        _currentResultIndex = -1

        ' RowSelectionChanged is called directly with the load event's arguments after
        ' _currentResultIndex is set to -1.
        RowSelectionChanged(sender, e)

        ' When the check fails, the settings tab is removed from the tab control and the start
        ' button is disabled.
        If Not ValideerAlgemeneTabblad(ModuleLoader.GetStringById(28274)) Then
            GetMainTabs().TabPages.Remove(GetSettingsTab())
            GetStartButton().Enabled = False
        End If

    End Sub

End Class

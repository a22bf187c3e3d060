' Sets up the laboratory order form: the constructor checks the activation code and hands the
' translation and folder settings to the shared TranslationHelper, and the Load handler builds the
' screen from that state. Load stops at once, marks the result NOK and closes when activation
' failed; otherwise it lays out the entry fields, sizes the tabs and results grid, and fills the
' parameter combo column from the 1-based _lines array. It also fills the package list from an ini
' file and removes the second tab when general validation fails. _result.Result is shared with the
' FormClosing handler, which asks for confirmation only while it is NOK.
Imports Configuration2
Imports FtpSessions
Imports TranslationSupport

Partial Public Class frmLabOpdracht
    Inherits System.Windows.Forms.Form

#Region " Declaration "

    Private _listHeight As Integer = 80
    Private _margin As Integer = 25
    ''' <summary>
    ''' Count of entries in _lines, which is used 1-based: the Load loop runs from 1 to _lineCount
    ''' and never reads index 0.
    ''' </summary>
    Private _lineCount As Integer = 0
    Private _extraLineCount As Integer = 0
    Private _messageTitle As String = "Laboratoriumcommunicatie"
    ''' <summary>
    ''' Passed as the file argument to IniFile in OnFormLoad, so its value decides which file the
    ''' package list is read from.
    ''' </summary>
    Private _contactEmail As String = ""
    Private _isBusy As Boolean = False
    ''' <summary>
    ''' Starts as a 1-based ini package number (-1 for none); OnFormLoad turns it into a 1-based
    ''' position in the category combo, or back to -1 when that package is not listed.
    ''' </summary>
    Private _packageIndex As Integer = -1
    ''' <summary>
    ''' Number of entries in _selectedPackageIds (read 1-based); package sections with those numbers
    ''' are left out of the category combo.
    ''' </summary>
    Private _monsterIndex As Integer = 0
    Private _monsterType As String = ""
    Private _filterText As String = ""
    Private _fileName As String = ""
    Private _addedCount As Integer = 0
    Private _currentRowIndex As Integer = -1
    ''' <summary>
    ''' Receives the activation and software name in the constructor and supplies the grid row
    ''' height for a given font in OnFormLoad.
    ''' </summary>
    Public gsRALVORIAAlgemeen As New MelleRia.Algemeen
    Private _fieldFont As Font
    ''' <summary>
    ''' Filters the package list: "*" lists every package, "S" lists only a package named Standaard
    ''' (case-insensitive), and any other value lists none.
    ''' </summary>
    Private _lastSavedPath As String = "*"

#End Region

#Region " Construction - Init - Form - "

    Public Sub New(ByVal ActivationCode As String, ByRef ResultActivation As Boolean, ByVal ConfigCentralFolder As String, ByVal CommunicationFolder As String)

        ' Dit aanroepen is vereist door de Windows Form Designer.
        InitializeComponent()

        _lineCount = 0
        ' With _lineCount at 0 this gives a one-slot array whose index 0 stays unused.
        ReDim _lines(_lineCount)
        _isBusy = False

        ' ResultActivation is ByRef, so the caller sees False unless the exact activation string
        ' below matches.
        ResultActivation = False

        ' Activatie
        If ActivationCode = "X21MV9878Y9E12346821321385491359V8  Valdato Opdrachtverlening" Then
            ' This flag is what OnFormLoad checks to decide whether the form may be shown at all.
            TranslationHelper.IsTranslationLoaded = True
            ResultActivation = True
        End If
        gsRALVORIAAlgemeen.Activation = "X21MV9878Y9E12346821321385491359V8"
        gsRALVORIAAlgemeen.SoftwareNaam = _messageTitle

        Dim resultOk As Boolean
        Try
            TranslationHelper.RALVORIATranslationFunctions = New RALVORIA.General.RALVORIA_General_Functions("ZKLFGUROtiot9ts9457894jghgoshtk", resultOk)
        Catch ex As Exception
            ' If the translation functions object cannot be created, the caller is told activation
            ' failed, but IsTranslationLoaded keeps the value set above.
            ResultActivation = False
        End Try

        resultOk = TranslationHelper.LoadTranslationTable(ConfigCentralFolder)

        ' Rest van initialisaties

        TranslationHelper.ReportPath = ConfigCentralFolder
        ' Stored on the shared TranslationHelper, so every user of that helper sees these folders.
        TranslationHelper.CommunicationDirectory = CommunicationFolder

    End Sub

    Private Sub OnFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' OnFormLoad sets NOK on the unactivated path just before closing and OK once setup
        ' succeeds, so the prompt only matters while the result is NOK.
        If _result.Result = "NOK" Then
            ' Opdracht wordt niet weggeschreven
            If (MsgBox("Afdrukken van de brieven kan niet volledig worden uitgevoerd." & vbCrLf & _
               "Wilt u toch afsluiten? Bij afsluiten worden de gegevens niet bewaard", vbYesNo + vbQuestion + vbDefaultButton2, _messageTitle) = 7) Then
                ' MsgBox returns 7 for No (No is also the default button), which keeps the form
                ' open; Yes lets it close without saving.
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim myDataGridViewComboBoxColumn As New DataGridViewComboBoxColumn()

        ' Als een niet-geactiveerde versie geladen wordt,
        ' Dan mag er niets gezien worden

        If (Not TranslationHelper.IsTranslationLoaded) Then

            _result.Result = "NOK"

            Me.Close()
            Exit Sub
        End If

        Dim tempHeight As String

        ' The expanded layout stacks each row 7 pixels below the previous control and sets input
        ' controls 2 pixels higher than their labels. Example: a combo at Top 10 and Height 21
        ' gives tempLocationY 38, so DetailLabel goes to 36 and TitleLabel2 to 38.
        If (Not _isCompact And _isExpanded) Then

            '--------------------------------------------------------
            ' Plaatsen van velden in lijn
            '--------------------------------------------------------
            Me.GetMainMenu().Font = _gridFont

            Me.GetFooterLabel().Top = Me.GetMainToolStrip().Top + Me.GetMainToolStrip().Height

            Me.GetFooterLabel().SendToBack()

            Me.GetCategoryComboBox().Font = _fieldFont

            Me.GetCategoryLabel().AutoSize = True

            Me.GetCategoryLabel().Font = _fieldFont

            ' The height is measured while AutoSize applies the field font, then frozen so the
            ' category and detail labels share the same height.
            tempHeight = Me.GetCategoryLabel().Height
            Me.GetCategoryLabel().AutoSize = False
            Me.GetCategoryLabel().Height = tempHeight

            Me.GetDetailLabel().Height = tempHeight

            Me.GetDetailLabel().Font = _fieldFont

            Me.GetValueTextBox().Font = _fieldFont

            Me.GetNoteTextBox().Font = _fieldFont

            Me.GetUnitComboBox().Font = _fieldFont

            Me.GetDatePicker().Font = _fieldFont

            Me.GetNameTextBox().Font = _fieldFont

            Me.GetSearchTextBox().Font = _fieldFont

            Me.GetInputTextBox().Font = _fieldFont

            Me.GetErrorTextBox().Font = _fieldFont

            Me.GetResultTextBox().Font = _fieldFont

            ' bepaal de hoogte
            Dim tempLocationY As Integer = Me.GetCategoryComboBox().Top + Me.GetCategoryComboBox().Height + 7

            Me.GetDetailLabel().Top = tempLocationY - 2

            Me.GetTitleLabel2().Top = tempLocationY

            ' Tweede blok
            tempLocationY = Me.GetDetailLabel().Top + Me.GetDetailLabel().Height + 7

            Me.GetCategoryLabel().Top = tempLocationY - 2

            Me.GetResultLabel().Top = tempLocationY

            tempLocationY = Me.GetCategoryLabel().Top + Me.GetCategoryLabel().Height + 7

            Me.GetValueTextBox().Top = tempLocationY - 2

            Me.GetValueLabel().Top = tempLocationY

            tempLocationY += Me.GetValueTextBox().Height + 7

            Me.GetNoteTextBox().Top = tempLocationY - 2

            Me.GetNoteLabel().Top = tempLocationY

            tempLocationY += Me.GetNoteTextBox().Height + 7

            Me.GetUnitComboBox().Top = tempLocationY - 2

            Me.GetUnitLabel().Top = tempLocationY

            tempLocationY += Me.GetUnitComboBox().Height + 7

            Me.GetDatePicker().Top = tempLocationY - 2

            Me.GetDateLabel().Top = tempLocationY

            tempLocationY += Me.GetDatePicker().Height + 7

            ' pas de hoogte van de container aan
            Me.GetSplitContainer().Height = tempLocationY

            tempLocationY = Me.GetSplitContainer().Top + Me.GetSplitContainer().Height + 2

            Me.GetNameTextBox().Top = tempLocationY - 2

            Me.GetHeaderLabel().Top = tempLocationY

            ' The save button sits 10 pixels above the bottom of the first tab, and the name box
            ' is stretched to end 5 pixels above it. The gap check keeps the new height positive.
            Me.GetSaveButton().Top = Me.GetFirstTabPage().Height - Me.GetSaveButton().Height - 10

            If Me.GetSaveButton().Top - Me.GetNameTextBox().Top > 5 Then
                Me.GetNameTextBox().Height = Me.GetSaveButton().Top - Me.GetNameTextBox().Top - 5
            End If

            tempLocationY = Me.GetSearchTextBox().Top + Me.GetSearchTextBox().Height + 7

            Me.GetInputTextBox().Top = tempLocationY - 2

            Me.GetHeaderLabel2().Top = tempLocationY

            tempLocationY += Me.GetInputTextBox().Height + 7

            Me.GetErrorTextBox().Top = tempLocationY - 2

            Me.GetCodeLabel().Top = tempLocationY

            tempLocationY += Me.GetErrorTextBox().Height + 7

            Me.GetResultTextBox().Top = tempLocationY - 2

            Me.GetErrorLabel().Top = tempLocationY

        Else
            ' The compact layout skips all field placement and only moves the tabs to a fixed top.
            GetMainTabs().Top = 124
        End If

        _result.Result = "OK"

        GetMainTabs().Left = 5
        GetMainTabs().Width = Me.Width - 25
        ' The tabs fill the form minus fixed margins; the second tab's controls below are sized
        ' from that tab.
        GetMainTabs().Height = Me.Height - 168

        GetResultsGrid().Left = 10
        GetResultsGrid().Top = 15
        GetResultsGrid().Width = GetSecondTabPage().Width - 25

        GetResultsGrid().Left = 10
        GetContentPanel().Height = 80
        GetContentPanel().Width = GetResultsGrid().Width - GetCloseButton().Width - 10

        ' The panel keeps 20 pixels below it, and the grid ends 30 pixels above it. Example: a tab
        ' height of 500 gives panel Top 400 and grid Height 370.
        GetContentPanel().Top = GetSecondTabPage().Height - GetContentPanel().Height - 20

        GetResultsGrid().Height = GetContentPanel().Top - 30

        GetDescriptionLabel().Left = 20
        GetDescriptionLabel().Width = GetSecondTabPage().Width - 60

        GetDescriptionLabel().BackColor = System.Drawing.Color.Transparent

        GetDescriptionLabel().Text = ""

        GetStatusLabel().Left = 10
        GetStatusLabel().Width = GetSecondTabPage().Width - 40

        GetStatusLabel().BackColor = System.Drawing.Color.Transparent
        GetStatusLabel().Text = "Aanvullende info van de aanvrager"


        GetTotalLabel().Left = 20
        GetTotalLabel().Width = GetSecondTabPage().Width - 60
        GetTotalLabel().BackColor = System.Drawing.Color.Transparent
        GetTotalLabel().Text = ""

        GetSummaryLabel().Left = 20
        GetSummaryLabel().Width = GetSecondTabPage().Width - 60

        GetSummaryLabel().BackColor = System.Drawing.Color.Transparent
        GetSummaryLabel().Text = ""

        '--------------------------------------------------------------------------
        GetSplitContainer().Width = Me.GetFirstTabPage().Width
        ' The splitter starts at half the width; with both minimum panel sizes at 290, the first
        ' tab needs at least 580 pixels of width.
        GetSplitContainer().SplitterDistance = CInt(GetSplitContainer().Width / 2)
        GetSplitContainer().Panel1MinSize = 290
        GetSplitContainer().Panel2MinSize = 290

        '--------------------------------------------------------------------------

        GetMainTabs().Font = _gridFont2

        Me.Icon = _formIcon

        Me.Text = _messageTitle & " - Night, "

        GetFooterLabel().Text = Trim(_laboratoryName & " : " & _contactPersonName)

        GetDatePicker().Format = DateTimePickerFormat.Custom
        ' Dates are shown as year-month-day regardless of regional settings.
        GetDatePicker().CustomFormat = "yyyy-MM-dd"

        GetDatePicker().Value = Now

        GetCategoryLabel().Text = Format(Now, "yyyy-MM-dd HH:mm:ss")

        GetSearchTextBox().Text = _firstFieldText

        GetInputTextBox().Text = _customerCode

        GetErrorTextBox().Text = _orderNumber

        GetResultTextBox().Text = _fourthFieldText

        With GetResultsGrid()
            If (Not _isCompact And _isExpanded) Then

                .Font = _headerFont

                ' The row height follows the header font, and the column headers are 3 pixels
                ' taller than a row.
                .RowTemplate.Height = gsRALVORIAAlgemeen.GetHeightDatagridRowFontSize(_headerFont)
                .ColumnHeadersHeight = .RowTemplate.Height + 3
            Else
                ' The compact layout uses fixed sizes instead of measuring the font.
                .Font = New Font("Verdana", 12, FontStyle.Regular)
                .RowTemplate.Height = 30
                .ColumnHeadersHeight = 33
            End If

            .AllowUserToAddRows = True
            .AllowUserToDeleteRows = True
            .SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
            .BorderStyle = BorderStyle.None
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            .RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            .ShowEditingIcon = False
            .MultiSelect = False

            ' lijnhoogte op 30 pixels instellen
            .Rows(0).Height = 30

        End With

        Dim scherm As Rectangle = System.Windows.Forms.Screen.PrimaryScreen.Bounds

        ' Column widths are fractions of the primary screen width minus 95, not of the form, and
        ' they add up to 95%. Example: a screen 1920 wide gives 1825; CInt rounds 182.5 to 182 for
        ' the 10% columns, 273.75 to 274 for the 15% ones and 638.75 to 639 for Referentie.
        Dim totaalWidth As Integer = scherm.Width - 45 - 50

        With GetResultsGrid().Columns("BestelLijnOpen")
            .HeaderText = "x"
            .ToolTipText = "Bestelling uitwissen"
            .Width = CInt(totaalWidth * 0.15)
            .Visible = True
        End With

        With GetResultsGrid().Columns("ParameterOmschrijving")

            .HeaderText = "Parameter"
            .ToolTipText = "Parametercode en Omschrijving"
            .Width = CInt(totaalWidth * 0.1)

        End With

        With GetResultsGrid().Columns("IdentCode")
            .HeaderText = "Ident"
            .ToolTipText = "Identificatiecode voor opdrachtgever"
            .Width = CInt(totaalWidth * 0.1)

        End With

        With GetResultsGrid().Columns("ConfidenceLevel")
            .Width = CInt(totaalWidth * 0.1)
            .HeaderText = "Vertrg.niveau"
            .ToolTipText = "Vertrouwelijkheidsniveau"
        End With

        With GetResultsGrid().Columns("ParReference")
            .Width = CInt(totaalWidth * 0.35)
            .HeaderText = "Referentie"
            .ToolTipText = "Bestelling referentie"

        End With

        With GetResultsGrid().Columns("KostPrijs")
            .Width = CInt(totaalWidth * 0.15)

            .HeaderText = "Kostprijs"
            .ToolTipText = "Prijs uitgesplitst per eenheid"

        End With

        With GetResultsGrid().Columns(GetDeleteColumn().Index)
            .HeaderText = ""
            .ToolTipText = "Kies Marketing of Oorsprong"
            .Width = 50
            .Visible = True
        End With


        '------------------------------------------------------------------------
        ' Opbouwen menu
        '------------------------------------------------------------------------

        Dim ColumnHeader As String = "Kies Marketing of Oorsprong"

        ' The parameter choices go into this combo column's Items, so only values collected below
        ' can be picked in the grid.
        myDataGridViewComboBoxColumn = CType(GetResultsGrid().Columns("ParCodeMarketingOorsprong"), DataGridViewComboBoxColumn)


        ' Left unsorted so it keeps the order that the sorted temporary list produces.
        GetOptionList().Sorted = False

        Dim tempList As ListBox

        tempList = New ListBox

        tempList.Sorted = True

        If _lineCount > 0 Then
            For i As Integer = 1 To _lineCount

                ' Field 4 of each order line is the sort key for the parameter list.
                Dim tempParam As String = AppHelpers.ExtractField(_lines(i), 4)

                ' ColumnHeader still holds only the tooltip text here, so this test can only skip
                ' a key whose "parameter " form already appears in it.
                If ColumnHeader.ToLower.IndexOf("parameter " & tempParam.ToLower & " ") = -1 Then

                    ' Left-padding to 50 characters makes the sorted ListBox order by length
                    ' first, so a digit key "7" sorts before "12".
                    Do While Not tempParam.Length >= 50
                        tempParam = " " & tempParam
                    Loop

                    ' The whole line is kept after the padded key, and field 5 of this combined
                    ' entry is what ends up in the combo column.
                    tempList.Items.Add(tempParam & " (" & _lines(i))
                End If

            Next
        End If

        tempList.Refresh()

        GetOptionList().Items.Clear()

        With myDataGridViewComboBoxColumn
            .Items.Clear()

            If tempList.Items.Count > 0 Then

                For myCount As Integer = 1 To tempList.Items.Count

                    ' Items(myCount - 1) maps the 1-based counter onto the 0-based item list.
                    Dim tempNewValue As String = AppHelpers.ExtractField(tempList.Items(myCount - 1).ToString, 5)

                    ' ColumnHeader also serves as a seen-set: each added value appends "parameter
                    ' value ", so a later duplicate (case-insensitive) is skipped.
                    If ColumnHeader.ToLower.IndexOf("parameter " & tempNewValue.ToLower & " ") = -1 Then

                        .Items.Add(tempNewValue)
                        ColumnHeader = ColumnHeader & "parameter " & tempNewValue & " "

                        ' The option list gets one prefixed entry for each value added to the
                        ' combo column, in the same order.
                        GetOptionList().Items.Add("Voorkeurparam.  (" & tempNewValue)

                    End If
                Next

            End If
        End With

        '------------------------------------------------------------------------
        ' Vullen pakketten
        '------------------------------------------------------------------------
        GetCategoryComboBox().Items.Clear()

        ' Reading packages needs sections Pakket1, Pakket2 and so on, each with a Naam key, plus
        ' an optional Algemeen/StandaardPakket entry.
        _configReader = New IniFile(_contactEmail)

        Dim tempCounter As Integer = 0
        Dim tempValue As String
        Dim packageFound As Boolean = False

        ' Sections are read in order until a Naam comes back empty. Numbers listed in
        ' _selectedPackageIds are skipped without being read, so they never end the loop.
        Do
            tempCounter += 1

            Dim tempFound As Boolean = False

            If _monsterIndex > 0 Then
                For j As Integer = 1 To _monsterIndex
                    If _selectedPackageIds(j) = tempCounter Then
                        tempFound = True
                        Exit For
                    End If
                Next
            End If

            If Not tempFound Then
                tempValue = _configReader.ReadValue("Pakket" & tempCounter.ToString(), "Naam", "")

                If tempValue = "" Then
                    Exit Do
                End If

                If _lastSavedPath = "*" OrElse (_lastSavedPath = "S" And tempValue.ToLower = "Standaard".ToLower) Then
                    GetCategoryComboBox().Items.Add(tempValue)

                    ' Converts the requested package number into its 1-based position in the
                    ' combo. Example: _packageIndex 3, section 2 excluded and sections 1 and 3
                    ' listed gives _packageIndex 2 and SelectedIndex 1.
                    If Not packageFound AndAlso tempCounter = _packageIndex Then
                        _packageIndex = GetCategoryComboBox().Items.Count
                        packageFound = True
                    End If
                End If
            End If
        Loop

        ' A requested package that was excluded or not found is dropped, so the fallback below is
        ' used.
        If Not packageFound AndAlso _packageIndex > 0 Then
            _packageIndex = -1
        End If

        ' A single listed package is always selected, whatever was requested.
        If GetCategoryComboBox().Items.Count = 1 Then
            GetCategoryComboBox().SelectedIndex = 0
        ElseIf _packageIndex > -1 AndAlso _packageIndex <= GetCategoryComboBox().Items.Count Then
            GetCategoryComboBox().SelectedIndex = _packageIndex - 1
        Else
            ' As a last resort the default package named in the ini file is matched
            ' case-insensitively; with no match, nothing is selected.
            tempValue = _configReader.ReadValue("Algemeen", "StandaardPakket", "")

            If Not (tempValue = "") Then
                For k As Integer = 1 To GetCategoryComboBox().Items.Count
                    If GetCategoryComboBox().Items(k - 1).ToString().ToLower() = tempValue.ToLower() Then
                        GetCategoryComboBox().SelectedIndex = k - 1
                        Exit For
                    End If
                Next
            End If
        End If

        ' When the general tab does not validate, the user can neither reach the second tab nor
        ' save.
        If Not ValideerAlgemeneTabblad("Algemeen") Then
            GetMainTabs().TabPages.Remove(GetSecondTabPage())
            GetSaveButton().Enabled = False
        End If

    End Sub
#End Region

End Class

''' <summary>
''' The form's controls as the code reaches them: each accessor gives the control that
''' InitializeComponent creates under that name.
''' </summary>
Partial Public Class frmLabOpdracht
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each accessor below returns the form's own field, and controls are reference types, so a
    ''' caller that changes the returned control's text, items or visibility changes what the form
    ''' shows. A call made before the field has been assigned returns Nothing.
    ''' </summary>
    Friend Function GetCategoryComboBox() As ComboBox
        Return categoryComboBox
    End Function

    Friend Function GetCategoryLabel() As Label
        Return categoryLabel
    End Function

    Friend Function GetCloseButton() As Button
        Return closeButton
    End Function

    Friend Function GetCodeLabel() As Label
        Return codeLabel
    End Function

    ''' <summary>
    ''' GetComboColumn and GetTypeColumn further down both return a DataGridViewComboBoxColumn, but
    ''' they are two separate fields, comboColumn and typeColumn, so items set on one do not appear
    ''' in the other.
    ''' </summary>
    Friend Function GetComboColumn() As DataGridViewComboBoxColumn
        Return comboColumn
    End Function

    Friend Function GetContentPanel() As Panel
        Return contentPanel
    End Function

    Friend Function GetDateLabel() As Label
        Return dateLabel
    End Function

    Friend Function GetDatePicker() As DateTimePicker
        Return datePicker
    End Function

    Friend Function GetDeleteColumn() As DataGridViewButtonColumn
        Return deleteColumn
    End Function

    Friend Function GetDescriptionLabel() As Label
        Return descriptionLabel
    End Function

    Friend Function GetDetailLabel() As Label
        Return detailLabel
    End Function

    Friend Function GetErrorLabel() As Label
        Return errorLabel
    End Function

    Friend Function GetErrorTextBox() As TextBox
        Return errorTextBox
    End Function

    ''' <summary>
    ''' GetFirstTabPage and GetSecondTabPage return separate fields; neither is looked up through
    ''' mainTabs, so they keep working even when the pages are reordered in the tab control.
    ''' </summary>
    Friend Function GetFirstTabPage() As TabPage
        Return firstTabPage
    End Function

    Friend Function GetFooterLabel() As Label
        Return footerLabel
    End Function

    Friend Function GetHeaderLabel() As Label
        Return headerLabel
    End Function

    Friend Function GetHeaderLabel2() As Label
        Return headerLabel2
    End Function

    Friend Function GetInputTextBox() As TextBox
        Return inputTextBox
    End Function

    Friend Function GetInspectorList() As ListBox
        Return inspectorList
    End Function

    Friend Function GetMainMenu() As MenuStrip
        Return mainMenu
    End Function

    Friend Function GetMainTabs() As TabControl
        Return mainTabs
    End Function

    Friend Function GetMainToolStrip() As ToolStrip
        Return mainToolStrip
    End Function

    Friend Function GetMonsterList() As ListBox
        Return monsterList
    End Function

    Friend Function GetNameColumn() As DataGridViewTextBoxColumn
        Return nameColumn
    End Function

    Friend Function GetNameTextBox() As TextBox
        Return nameTextBox
    End Function

    Friend Function GetNoteLabel() As Label
        Return noteLabel
    End Function

    Friend Function GetNoteTextBox() As TextBox
        Return noteTextBox
    End Function

    Friend Function GetNumberList() As ListBox
        Return numberList
    End Function

    Friend Function GetOptionList() As ListBox
        Return optionList
    End Function

    Friend Function GetResultLabel() As Label
        Return resultLabel
    End Function

    Friend Function GetResultTextBox() As TextBox
        Return resultTextBox
    End Function

    Friend Function GetResultsGrid() As DataGridView
        Return resultsGrid
    End Function

    Friend Function GetSaveButton() As Button
        Return saveButton
    End Function

    Friend Function GetSearchTextBox() As TextBox
        Return searchTextBox
    End Function

    Friend Function GetSecondTabPage() As TabPage
        Return secondTabPage
    End Function

    ''' <summary>
    ''' The accessor name differs from its field: GetSplitContainer returns contentSplitter, so
    ''' search for contentSplitter when tracing where the splitter is set up.
    ''' </summary>
    Friend Function GetSplitContainer() As SplitContainer
        Return contentSplitter
    End Function

    Friend Function GetStatusLabel() As Label
        Return statusLabel
    End Function

    Friend Function GetSummaryLabel() As Label
        Return summaryLabel
    End Function

    Friend Function GetTitleLabel2() As Label
        Return titleLabel2
    End Function

    Friend Function GetTotalLabel() As Label
        Return totalLabel
    End Function

    Friend Function GetTypeColumn() As DataGridViewComboBoxColumn
        Return typeColumn
    End Function

    Friend Function GetUnitComboBox() As ComboBox
        Return unitComboBox
    End Function

    Friend Function GetUnitLabel() As Label
        Return unitLabel
    End Function

    Friend Function GetValueLabel() As Label
        Return valueLabel
    End Function

    Friend Function GetValueTextBox() As TextBox
        Return valueTextBox
    End Function

    ''' <summary>
    ''' The selection in a grid combo box (sample or package) fills the rest of its row.
    ''' </summary>
    Private Sub ForwardPrimaryEvent(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Passes sender and e on unchanged, so UpdateRowFromSelection can tell from sender which
        ' control raised the event.
        UpdateRowFromSelection(sender, e)
    End Sub

    ''' <summary>
    ''' Has the same body as ForwardPrimaryEvent, so it makes no difference to the row update which
    ''' of the two handlers an event arrives at; only the handler name differs.
    ''' </summary>
    Private Sub ForwardSecondaryEvent(ByVal sender As Object, ByVal e As System.EventArgs)
        UpdateRowFromSelection(sender, e)
    End Sub

End Class

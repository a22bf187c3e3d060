''' <summary>
''' The form's controls as the code reaches them: each accessor gives the control that
''' InitializeComponent creates under that name (the contact boxes and captions as the code uses them).
''' </summary>
Partial Public Class frmLabOpdrachtDetect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' GetAdmTussenvoegselsTextBox and GetTextBox1 further down return the same control, TextBox1,
    ''' so anything set through one name is seen through the other; each accessor returns the field
    ''' itself, which is Nothing until it is assigned.
    ''' </summary>
    Friend Function GetAdmTussenvoegselsTextBox() As TextBox
        Return TextBox1
    End Function

    Friend Function GetButtonColumn1() As DataGridViewButtonColumn
        Return ButtonColumn1
    End Function

    ''' <summary>
    ''' ComboBoxColumn1 and ComboBoxColumn2 are separate grid columns, so items loaded into one are
    ''' not shared with the other.
    ''' </summary>
    Friend Function GetComboBoxColumn1() As DataGridViewComboBoxColumn
        Return ComboBoxColumn1
    End Function

    Friend Function GetComboBoxColumn2() As DataGridViewComboBoxColumn
        Return ComboBoxColumn2
    End Function

    Friend Function GetCommLabel() As Label
        Return CommLabel
    End Function

    Friend Function GetCountLabel() As Label
        Return CountLabel
    End Function

    Friend Function GetDateLabel() As Label
        Return DateLabel
    End Function

    Friend Function GetDescriptionLabel() As Label
        Return DescriptionLabel
    End Function

    Friend Function GetDetailPanel() As Panel
        Return DetailPanel
    End Function

    Friend Function GetDetectSplitter() As SplitContainer
        Return DetectSplitter
    End Function

    Friend Function GetErrorLabel() As Label
        Return ErrorLabel
    End Function

    Friend Function GetExportMenuItem() As ToolStripMenuItem
        Return ExportMenuItem
    End Function

    Friend Function GetFileMenuItem() As ToolStripMenuItem
        Return FileMenuItem
    End Function

    Friend Function GetFooterLabel() As Label
        Return FooterLabel
    End Function

    Friend Function GetHeaderLabel() As Label
        Return HeaderLabel
    End Function

    ''' <summary>
    ''' The accessor name differs from its field: GetInfoLabel returns UnitLabel, so search for
    ''' UnitLabel when tracing where this label is set up.
    ''' </summary>
    Friend Function GetInfoLabel() As Label
        Return UnitLabel
    End Function

    Friend Function GetInputTextBox() As TextBox
        Return InputTextBox
    End Function

    ''' <summary>
    ''' The label accessors are in text order, so GetLabel10 to GetLabel16 come between GetLabel1
    ''' and GetLabel2; each one returns the field with the same number.
    ''' </summary>
    Friend Function GetLabel1() As Label
        Return Label1
    End Function

    Friend Function GetLabel10() As Label
        Return Label10
    End Function

    Friend Function GetLabel11() As Label
        Return Label11
    End Function

    Friend Function GetLabel12() As Label
        Return Label12
    End Function

    Friend Function GetLabel13() As Label
        Return Label13
    End Function

    Friend Function GetLabel14() As Label
        Return Label14
    End Function

    Friend Function GetLabel15() As Label
        Return Label15
    End Function

    Friend Function GetLabel16() As Label
        Return Label16
    End Function

    Friend Function GetLabel2() As Label
        Return Label2
    End Function

    Friend Function GetLabel3() As Label
        Return Label3
    End Function

    Friend Function GetLabel4() As Label
        Return Label4
    End Function

    Friend Function GetLabel5() As Label
        Return Label5
    End Function

    Friend Function GetLabel6() As Label
        Return Label6
    End Function

    Friend Function GetLabel7() As Label
        Return Label7
    End Function

    Friend Function GetLabel8() As Label
        Return Label8
    End Function

    Friend Function GetLabel9() As Label
        Return Label9
    End Function

    Friend Function GetLogTextBox() As TextBox
        Return LogTextBox
    End Function

    Friend Function GetMainMenu() As MenuStrip
        Return MainMenu
    End Function

    Friend Function GetMainTabs() As TabControl
        Return MainTabs
    End Function

    Friend Function GetMainToolStrip() As ToolStrip
        Return MainToolStrip
    End Function

    Friend Function GetNoteLabel() As Label
        Return NoteLabel
    End Function

    ''' <summary>
    ''' OkButton and StartButton are Buttons, while RefreshButton and SaveButton are
    ''' ToolStripButtons on the tool strip, so their click events come from different control types.
    ''' </summary>
    Friend Function GetOkButton() As Button
        Return OkButton
    End Function

    Friend Function GetPanel1() As Panel
        Return Panel1
    End Function

    Friend Function GetPathTextBox() As TextBox
        Return PathTextBox
    End Function

    Friend Function GetPictureBox1() As PictureBox
        Return PictureBox1
    End Function

    Friend Function GetPrintMenuItem() As ToolStripMenuItem
        Return PrintMenuItem
    End Function

    Friend Function GetProgressLabel() As Label
        Return ProgressLabel
    End Function

    Friend Function GetRadioButton1() As RadioButton
        Return RadioButton1
    End Function

    Friend Function GetRadioButton2() As RadioButton
        Return RadioButton2
    End Function

    Friend Function GetRefreshButton() As ToolStripButton
        Return RefreshButton
    End Function

    Friend Function GetResultLabel() As Label
        Return ResultLabel
    End Function

    Friend Function GetResultList() As ListBox
        Return ResultList
    End Function

    Friend Function GetResultsGrid() As DataGridView
        Return ResultsGrid
    End Function

    Friend Function GetResultsTab() As TabPage
        Return ResultsTab
    End Function

    Friend Function GetSaveButton() As ToolStripButton
        Return SaveButton
    End Function

    ''' <summary>
    ''' The accessor name differs from its field: GetSearchLabel returns StatusLabel, not a field
    ''' named SearchLabel.
    ''' </summary>
    Friend Function GetSearchLabel() As Label
        Return StatusLabel
    End Function

    Friend Function GetSearchTextBox() As TextBox
        Return SearchTextBox
    End Function

    Friend Function GetSettingsTab() As TabPage
        Return SettingsTab
    End Function

    Friend Function GetStartButton() As Button
        Return StartButton
    End Function

    ''' <summary>
    ''' GetTechEmailTextBox and GetTextBox6 both return TextBox6, so the two names reach one and the
    ''' same box.
    ''' </summary>
    Friend Function GetTechEmailTextBox() As TextBox
        Return TextBox6
    End Function

    Friend Function GetTextBox1() As TextBox
        Return TextBox1
    End Function

    Friend Function GetTextBox2() As TextBox
        Return TextBox2
    End Function

    Friend Function GetTextBox3() As TextBox
        Return TextBox3
    End Function

    Friend Function GetTextBox4() As TextBox
        Return TextBox4
    End Function

    Friend Function GetTextBox5() As TextBox
        Return TextBox5
    End Function

    Friend Function GetTextBox6() As TextBox
        Return TextBox6
    End Function

    Friend Function GetTextBox7() As TextBox
        Return TextBox7
    End Function

    ''' <summary>
    ''' Only the text box columns 1, 2, 4 and 5 have accessors here; each returns the field with the
    ''' same number.
    ''' </summary>
    Friend Function GetTextBoxColumn1() As DataGridViewTextBoxColumn
        Return TextBoxColumn1
    End Function

    Friend Function GetTextBoxColumn2() As DataGridViewTextBoxColumn
        Return TextBoxColumn2
    End Function

    Friend Function GetTextBoxColumn4() As DataGridViewTextBoxColumn
        Return TextBoxColumn4
    End Function

    Friend Function GetTextBoxColumn5() As DataGridViewTextBoxColumn
        Return TextBoxColumn5
    End Function

    Friend Function GetTimeLabel() As Label
        Return TimeLabel
    End Function

    Friend Function GetTitleLabel() As Label
        Return TitleLabel
    End Function

    Friend Function GetValueLabel() As Label
        Return ValueLabel
    End Function

    ''' <summary>
    ''' A pick in a grid combo box (sample or package) fills the rest of its row.
    ''' </summary>
    Private Sub ForwardEventToHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Passes sender and e on unchanged, so FillRowFromSelection can tell from sender which
        ' control raised the event.
        FillRowFromSelection(sender, e)
    End Sub

    ''' <summary>
    ''' Has the same body as ForwardEventToHandler, so it makes no difference to the outcome which
    ''' of the two handlers an event arrives at.
    ''' </summary>
    Private Sub ForwardEventToHandlerAlt(ByVal sender As Object, ByVal e As System.EventArgs)
        FillRowFromSelection(sender, e)
    End Sub

End Class

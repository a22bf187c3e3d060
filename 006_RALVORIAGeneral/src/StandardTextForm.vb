Imports System.IO

''' <summary>
''' Editor of RALVORIA_General_Functions.ShowFormStandardTextLargeTextbox. A double-click on a
''' standard-text file inserts its contents at the caret. OK reports a change when the text
''' differs from the text it was opened with.
''' </summary>
Public Class StandardTextForm
    ''' <summary>
    ''' Optional, as in Inputbox: while it is Nothing, the focus handlers skip the keyboard calls.
    ''' </summary>
    Friend fc As RALVORIA_General_Functions
    Dim msSoftwareName As String = ""
    Dim msShowKeyboardDynamically As String = "0"
    Dim msDirTabTipKeyboard As String = ""
    ''' <summary>
    ''' Captured at Load, so the caller must put the text in the box through GetTextBox before
    ''' showing the form.
    ''' </summary>
    Dim msStartText As String = ""
    ''' <summary>
    ''' Stays "" unless OK is pressed with changed text. GetResult reads it after the dialog closes.
    ''' </summary>
    Dim msResult As String = ""
    Public ConfigurationFolder As String = ""

    Public Sub SetSoftwareName(ByVal value As String)
        msSoftwareName = value
    End Sub

    Public Sub SetShowKeyboardDynamically(ByVal value As String)
        msShowKeyboardDynamically = value
    End Sub

    Public Sub SetDirTabTipKeyboard(ByVal value As String)
        msDirTabTipKeyboard = value
    End Sub

    Public Function GetLabelStandardTexts() As Label
        Return lblStandardTexts
    End Function

    Public Function GetListStandardTexts() As ListBox
        Return lstStandardTexts
    End Function

    Public Function GetTextBox() As TextBox
        Return txtText
    End Function

    Public Function GetResult() As String
        Return msResult
    End Function

    Private Sub StandardTextForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Text = msSoftwareName
        ' Snapshot that OK compares the final text against.
        msStartText = txtText.Text
        msResult = ""
    End Sub

    Private Sub lstStandardTexts_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstStandardTexts.DoubleClick
        Dim lsFile As String
        If IsNothing(lstStandardTexts.SelectedItem) Then Exit Sub
        Try
            ' Only the directory part of ConfigurationFolder is used: a value ending in a
            ' separator gives that folder itself, one without gives its parent. The list item is
            ' taken as a file name within it.
            lsFile = Path.Combine(Path.GetDirectoryName(ConfigurationFolder), lstStandardTexts.SelectedItem.ToString)
            ' Assigning SelectedText replaces any selection, or inserts at the caret when nothing
            ' is selected.
            txtText.SelectedText = File.ReadAllText(lsFile)
        Catch ex As Exception
            ' A file that can't be read is reported, and the text stays unchanged.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, msSoftwareName)
        End Try
        txtText.Focus()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' Only the final text is compared, so edits that restore the starting text report no
        ' change. A change yields the text of resource 5258, which is never empty.
        If txtText.Text <> msStartText Then msResult = StringResources.GetString(5258)
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Reset explicitly, so Cancel always reports no change.
        msResult = ""
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtText_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtText.GotFocus
        If Not IsNothing(fc) Then fc.ShowKeyboard(msShowKeyboardDynamically, False, msDirTabTipKeyboard)
    End Sub

    Private Sub txtText_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtText.LostFocus
        If Not IsNothing(fc) Then fc.HideKeyboard(msShowKeyboardDynamically, False)
    End Sub
End Class

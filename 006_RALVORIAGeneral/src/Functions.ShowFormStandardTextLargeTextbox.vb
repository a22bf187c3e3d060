' Shows a dialog for editing a longer text, offers the standard-text files found in the
' configuration folder, and passes the edited text back only when the form reports a change. The
' inputs are checked in a fixed order, and each failure returns its own result code before any
' form is created. The list of standard texts and its label stay disabled unless at least one
' matching file is found.
Imports System.IO
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class RALVORIA_General_Functions
    Public Enum ShowFormStandardTextLargeTextbox_ResultCode
        OK
        NOTACTIVATED
        NoSoftwareName
        Changed
        NoConfigurationFolder
        ConfigurationFolderDoesNotExist
        NoPatternStandardTextFiles
    End Enum

    ''' <summary>
    ''' Text is ByRef and is written back only on Changed; PatternStandardTextFiles is ByRef but
    ''' only read. OK means the dialog closed without a change.
    ''' </summary>
    Public Overridable Function ShowFormStandardTextLargeTextbox(ByVal SoftwareName As String, ByVal Icon As Icon, ByVal ConfigurationFolder As String, ByVal ShowKeyboardDynamically As String, ByVal DirTabTipKeyboard As String, ByRef Text As String, ByRef PatternStandardTextFiles As String, Optional ByVal FontLabels As Font = Nothing, Optional ByVal FontTextbox As Font = Nothing) As ShowFormStandardTextLargeTextbox_ResultCode
        Dim lbChanged As Boolean
        Dim i As Integer
        Dim lfForm As StandardTextForm
        Dim ldDir As DirectoryInfo
        Dim lfFiles() As FileInfo
        Dim lsDir As String

        If IsActivated = False Then Return ShowFormStandardTextLargeTextbox_ResultCode.NOTACTIVATED
        If IsNothing(SoftwareName) OrElse SoftwareName.Trim = "" Then Return ShowFormStandardTextLargeTextbox_ResultCode.NoSoftwareName
        If IsNothing(ConfigurationFolder) OrElse ConfigurationFolder.Trim = "" Then Return ShowFormStandardTextLargeTextbox_ResultCode.NoConfigurationFolder
        If Not Directory.Exists(ConfigurationFolder) Then Return ShowFormStandardTextLargeTextbox_ResultCode.ConfigurationFolderDoesNotExist
        If IsNothing(PatternStandardTextFiles) OrElse PatternStandardTextFiles.Trim = "" Then Return ShowFormStandardTextLargeTextbox_ResultCode.NoPatternStandardTextFiles
        If IsNothing(DirTabTipKeyboard) Then DirTabTipKeyboard = ""
        ' A keyboard folder that is missing or doesn't exist becomes empty, and with no folder,
        ' ShowKeyboardDynamically is replaced by a resource value as well.
        If DirTabTipKeyboard = "" OrElse Not Directory.Exists(DirTabTipKeyboard) Then DirTabTipKeyboard = ""
        If IsNothing(ShowKeyboardDynamically) OrElse DirTabTipKeyboard = "" Then ShowKeyboardDynamically = StringResources.GetString(5228)

        lfForm = New StandardTextForm
        With lfForm
            .fc = Me
            .SetSoftwareName(SoftwareName)
            .ConfigurationFolder = ConfigurationFolder
            If Not IsNothing(Icon) Then
                Try
                    .Icon = Icon
                Catch ex As Exception
                End Try
            End If
            .SetShowKeyboardDynamically(ShowKeyboardDynamically)
            .SetDirTabTipKeyboard(DirTabTipKeyboard)
            .GetLabelStandardTexts().Enabled = False
            .GetListStandardTexts().Enabled = False
            Try
                ' GetDirectoryName keeps ConfigurationFolder itself only when it ends with a
                ' separator: C:\cfg\ gives C:\cfg, while C:\cfg gives C:\, so without the trailing
                ' separator the parent folder is searched.
                lsDir = Path.GetDirectoryName(ConfigurationFolder)
                ldDir = New DirectoryInfo(lsDir)
                ' Only the top folder is searched, with a resource prefix placed before the
                ' caller's pattern; the list shows bare file names. Any failure here leaves the
                ' list empty and disabled.
                lfFiles = ldDir.GetFiles(StringResources.GetString(5234) & PatternStandardTextFiles, SearchOption.TopDirectoryOnly)
                With .GetListStandardTexts()
                    .Items.Clear()
                    If lfFiles.Length > 0 Then
                        For i = 1 To lfFiles.Length
                            .Items.Add(lfFiles(i - 1).Name)
                        Next
                    End If
                End With
                If .GetListStandardTexts().Items.Count > 0 Then
                    .GetLabelStandardTexts().Enabled = True
                    .GetListStandardTexts().Enabled = True
                End If
            Catch ex As Exception
            End Try
            ' The text is shown with one resource string replaced by another; what comes back is
            ' the box content as it stands, without the reverse replacement.
            .GetTextBox().Text = Text.Replace(StringResources.GetString(5242), StringResources.GetString(5250))
            .GetTextBox().SelectionStart = 0
            .GetTextBox().SelectionLength = 0
            If Not IsNothing(FontLabels) Then .GetLabelStandardTexts().Font = FontLabels
            If Not IsNothing(FontTextbox) Then
                ' FontTextbox applies to both the list and the text box, while FontLabels applies
                ' only to the label.
                .GetListStandardTexts().Font = FontTextbox
                .GetTextBox().Font = FontTextbox
            End If
            .ShowDialog()
            lbChanged = False
            ' Changed depends only on the form's result string matching a resource value, not on
            ' comparing the old and new texts.
            If .GetResult() = StringResources.GetString(5258) Then lbChanged = True
            If lbChanged Then Text = .GetTextBox().Text
        End With
        lfForm.Dispose()
        If lbChanged Then
            Return ShowFormStandardTextLargeTextbox_ResultCode.Changed
        Else
            Return ShowFormStandardTextLargeTextbox_ResultCode.OK
        End If
    End Function

End Class

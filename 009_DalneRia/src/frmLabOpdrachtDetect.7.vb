' Validates the required general and contact fields, and uses the result to show or hide the
' settings tab and to enable or disable the start button. Every text change in the six required
' boxes re-runs that check, so the start button and the settings tab are only reachable while all
' checks pass. Contact values are trimmed and written to the INI file at _configFile. Clicks in a
' grid column named "del" remove that row, and a logging helper appends timestamped lines to
' _logFile.
Partial Public Class frmLabOpdrachtDetect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Used as the caption of every validation message box.
    ''' </summary>
    Private _applicationName As String
    ''' <summary>
    ''' An empty path or a file that does not exist turns logging off; WriteLogEntry never creates
    ''' the file.
    ''' </summary>
    Private _logFile As String

    Structure OpdrachtResult
        Dim Result As String
        Dim Bestandsnaam As String
        Dim BestandsLocatie As String
        Dim Status As String
        Dim DatumOpdracht As String
        Dim IDOpdracht As String
        Dim Monsters As String
        Dim MonstersIndexen As String
        Dim Laboratorium As String
        Dim MeldingCommMap As String
        Dim CommunicatiemapLaboratorium As String
        Dim MonstersRuw As String
    End Structure

    ''' <summary>
    ''' Because lsValue is ByRef, the caller's variable is also cut to liLenght characters, but the
    ''' trim is only applied to the return value. For example, "abc  " with 4 leaves the caller
    ''' holding "abc " and returns "abc". lsValue must not be Nothing, since its Length is read
    ''' directly.
    ''' </summary>
    Function CheckLength(ByRef lsValue As String, ByVal liLenght As Integer) As String
        If lsValue.Length > liLenght Then lsValue = lsValue.Substring(0, liLenght)
        Return Trim(lsValue)
    End Function

    Private Sub HandleCloseClick(ByVal e As System.Object, ByVal o As System.EventArgs) Handles ExportMenuItem.Click, SaveButton.Click
        Me.Close()
    End Sub

    Private Sub SelectTabPage(ByVal e As System.Object, ByVal o As System.EventArgs) Handles StartButton.Click
        ' This switch only works while the settings tab is in the tab collection, which
        ' SetEnabledVerplichteVeldenAlgemeen ensures whenever the start button is enabled.
        Me.GetMainTabs().SelectedTab = Me.GetSettingsTab()
    End Sub

    ''' <summary>
    ''' The checks run in a fixed order and the first failure returns False. A message box for a
    ''' check appears only when lsModus equals the localized string fetched for that check, so the
    ''' caller decides through lsModus whether messages are shown.
    ''' </summary>
    Public Function ValideerAlgemeneTabblad(ByVal lsModus As Object) As Boolean
        If Me.GetInputTextBox().Text = "" Then
            If lsModus = Localization.ModuleLoader.GetStringById(31194) Then MsgBox(_textProvider.TEKST(93, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(31220)), MsgBoxStyle.Information, _applicationName)
            Return False
        End If

        ' The path box has to be non-empty and also pass ValidateEmail, the same two-step rule
        ' applied to TextBox6 below.
        If Me.GetPathTextBox().Text = "" Then
            If lsModus = Localization.ModuleLoader.GetStringById(31226) Then MsgBox(_textProvider.TEKST(94, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(31252)), MsgBoxStyle.Information, _applicationName)
            Return False
        ElseIf _commonModule.ValidateEmail(Me.GetPathTextBox().Text) = False Then
            If lsModus = Localization.ModuleLoader.GetStringById(31258) Then MsgBox(_textProvider.TEKST(97, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(31284)), MsgBoxStyle.Information, _applicationName)
            Return False
        ElseIf Me.GetLogTextBox().Text = "" Then
            If lsModus = Localization.ModuleLoader.GetStringById(31290) Then MsgBox(_textProvider.TEKST(95, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(31316)), MsgBoxStyle.Information, _applicationName)
            Return False
            '
            ' CONTACTPERSONEN
            '
        ElseIf Me.GetTextBox7().Text = "" Then
            If lsModus = Localization.ModuleLoader.GetStringById(31322) Then MsgBox(_textProvider.TEKST(93, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(31348)), MsgBoxStyle.Information, _applicationName)
            Return False
        ElseIf Me.GetTextBox6().Text = "" Then
            If lsModus = Localization.ModuleLoader.GetStringById(31354) Then MsgBox(_textProvider.TEKST(94, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(31380)), MsgBoxStyle.Information, _applicationName)
            Return False
        ElseIf _commonModule.ValidateEmail(Me.GetTextBox6().Text) = False Then
            If lsModus = Localization.ModuleLoader.GetStringById(31386) Then MsgBox(_textProvider.TEKST(97, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(31412)), MsgBoxStyle.Information, _applicationName)
            Return False
        ElseIf Me.GetTextBox5().Text = "" Then
            If lsModus = Localization.ModuleLoader.GetStringById(31418) Then MsgBox(_textProvider.TEKST(95, Utilities.FileTransferHelpers.Entries, Localization.ModuleLoader.GetStringById(31444)), MsgBoxStyle.Information, _applicationName)
            Return False
        End If
        ' Reached only when every check above has passed.
        Return True
    End Function

    Private Sub HandleRequiredFieldsChanged(ByVal e As System.Object, ByVal o As System.EventArgs) Handles InputTextBox.TextChanged, PathTextBox.TextChanged, LogTextBox.TextChanged, TextBox7.TextChanged, TextBox6.TextChanged, TextBox5.TextChanged
        Me.SetEnabledVerplichteVeldenAlgemeen()
    End Sub

    Public Sub SetEnabledVerplichteVeldenAlgemeen()
        'Algemeen
        '---------------
        'Based on the available Information the button is enabled or disabled (so no checking is needed when activating the button)
        If Me.ValideerAlgemeneTabblad(Localization.ModuleLoader.GetStringById(31450)) = False Then
            ' The tab is removed rather than disabled so it cannot be selected at all. The
            ' Contains guards stop a double remove or a duplicate add, and Add puts the tab back
            ' at the end of the collection.
            If Me.GetMainTabs().TabPages.Contains(Me.GetSettingsTab()) Then Me.GetMainTabs().TabPages.Remove(Me.GetSettingsTab())
            Me.GetStartButton().Enabled = False
        Else
            If Not Me.GetMainTabs().TabPages.Contains(Me.GetSettingsTab()) Then Me.GetMainTabs().TabPages.Add(Me.GetSettingsTab())
            Me.GetStartButton().Enabled = True
        End If
    End Sub

    Public Sub SaveContactpersonenIniBestand()
        ' Each SetSetting call writes one key. Some section and key names come from localization
        ' and others are literal "Contactpersoon" keys.
        Dim lx As New SettingsModels.IniFile(_configFile)
        Dim lsCurValue As String
        ' Values are trimmed, so leading and trailing spaces are never saved.
        lsCurValue = Me.GetTextBox2().Text.Trim
        lx.SetSetting(Localization.ModuleLoader.GetStringById(31472), Localization.ModuleLoader.GetStringById(31510), lsCurValue)
        lsCurValue = Me.GetTextBox1().Text.Trim
        lx.SetSetting(Localization.ModuleLoader.GetStringById(31558), Localization.ModuleLoader.GetStringById(31596), lsCurValue)
        lsCurValue = Me.GetInputTextBox().Text.Trim
        lx.SetSetting("Contactpersoon", "Aanspraam_waarde", lsCurValue)
        lsCurValue = Me.GetPathTextBox().Text.Trim
        lx.SetSetting("Contactpersoon", "Afzender", lsCurValue)
        lsCurValue = Me.GetLogTextBox().Text.Trim
        lx.SetSetting("Contactpersoon", "ID_monstername", lsCurValue)
        lsCurValue = Me.GetTextBox4().Text.Trim
        lx.SetSetting(Localization.ModuleLoader.GetStringById(31874), Localization.ModuleLoader.GetStringById(31912), lsCurValue)
        lsCurValue = Me.GetTextBox3().Text.Trim
        lx.SetSetting(Localization.ModuleLoader.GetStringById(31962), Localization.ModuleLoader.GetStringById(32000), lsCurValue)
        lsCurValue = Me.GetTextBox7().Text.Trim
        lx.SetSetting("Contactpersoon", "Telefoon", lsCurValue)
        lsCurValue = Me.GetTextBox6().Text.Trim
        lx.SetSetting("Contactpersoon", "eMail", lsCurValue)
        lsCurValue = Me.GetTextBox5().Text.Trim
        lx.SetSetting("Contactpersoon", "Naam", lsCurValue)

    End Sub
    'Delete row from GridView
    Private Sub HandleGridCellClick(ByVal e As System.Object, ByVal o As System.Windows.Forms.DataGridViewCellEventArgs) Handles ResultsGrid.CellClick

        'alleen als een regel niet helemaal leeg is werkt dit
        If o.RowIndex < 0 OrElse o.ColumnIndex < 0 OrElse o.RowIndex > (Me.GetResultsGrid().Rows.Count - 2) Then
            Exit Sub
        End If

        Dim lsCurVal As String
        lsCurVal = Me.GetResultsGrid().Columns(o.ColumnIndex).Name
        ' The column name is lowercased first, so "Del" and "DEL" also match.
        If lsCurVal.ToLower = "del" Then 'verwijderen
            Me.GetResultsGrid().Rows.RemoveAt(o.RowIndex)
        End If
    End Sub

    'Logfile Setup
    Private Sub WriteLogEntry(ByVal e As Object)
        ' Both guards exit silently, so a missing log file never raises an error.
        If _logFile = "" Then Exit Sub
        If System.IO.File.Exists(_logFile) = False Then Exit Sub
        'Logfile bestaat dan schrijf info naar de Log
        On Error Resume Next

        ' FreeFile returns a file number that is not yet in use for the legacy FileOpen API.
        Dim iLogfNumber As Integer = FreeFile()
        FileOpen(iLogfNumber, _logFile, OpenMode.Append)
        ' Each entry is one line in the form "<current time> : <message>".
        PrintLine(iLogfNumber, Now.ToString & " : " & e)
        FileClose(iLogfNumber)
        ' Restores normal error handling after the write.
        On Error GoTo 0

    End Sub

End Class

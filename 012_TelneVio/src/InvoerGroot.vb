' Dialog for editing a long text, where the user can append stored standard texts to the box by
' double-clicking them in a list. Typed and pasted "|" and "#" characters are kept out of the
' text. Any edit sets the hidden lblChanged label to "1", and the load handler resets it to "0".
' The OK handler records "OK" in lsUitWaarde. FormClosing reads both flags to decide whether to
' ask before discarding changes.
Option Explicit On
Option Strict On





Public Class InvoerGroot
    ''' <summary>
    ''' Holds "OK" only after the OK handler has run; Load clears it to an empty string.
    ''' </summary>
    Dim lsUitWaarde As String

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click, tstrpSave.Click
        cmdOK.Enabled = False
        cmdQuit.Enabled = True
        ' Setting DialogResult closes a modally shown form, which raises FormClosing. The "OK" set
        ' next is what lets that close skip the discard prompt.
        Me.DialogResult = DialogResult.OK
        lsUitWaarde = "OK"
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click, tstrpAnnuleren.Click
        cmdOK.Enabled = True
        cmdQuit.Enabled = False
        ' lsUitWaarde is not set here, so an edited text still triggers the discard question.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub filStandaardTeksten_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles filStandaardTeksten.DoubleClick
        Dim sNaam As String = CStr(filStandaardTeksten.SelectedItem)
        Dim foutstart As Integer = 0
        Dim sTekstRegel As String = ""
        Dim sTekstComplete As String = ""
        Dim iFilenum As Integer = FreeFile()
        ' If the open fails, the handler sets foutstart to 1 and resumes after FileOpen, so
        ' reading is skipped and an empty text is used.
        On Error GoTo startfout
        FileOpen(iFilenum, CheckCfgMap(sNaam), OpenMode.Input)
        On Error GoTo 0
        If foutstart = 0 Then
            Dim Lijnnum As Integer = 0
            On Error Resume Next
            While Not EOF(iFilenum)
                Lijnnum = Lijnnum + 1
                sTekstRegel = LineInput(iFilenum)
                ' A separator is added only once non-blank text exists, so leading blank lines are
                ' dropped: lines "", "a", "b" give "a" + CRLF + "b".
                If Not Trim(sTekstComplete) = "" Then
                    sTekstComplete = sTekstComplete + vbCrLf
                End If
                sTekstComplete = sTekstComplete + sTekstRegel
            End While
            FileClose(iFilenum)
            On Error GoTo 0
        End If

        If Not Trim(txtGroot.Text) = "" Then
            txtGroot.Text = txtGroot.Text + vbCrLf + sTekstComplete
        Else
            txtGroot.Text = sTekstComplete
        End If
        Exit Sub
startfout:
        foutstart = 1

        Resume Next
    End Sub

    Private Sub filStandaardTeksten_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles filStandaardTeksten.SelectedIndexChanged

    End Sub

    Private Sub txtGroot_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGroot.GotFocus
        ShowKeyboard("")
    End Sub

    Private Sub txtGroot_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGroot.KeyPress
        ' Blocks typed "|" and "#"; pasted ones are stripped in TextChanged.
        If CStr(e.KeyChar) = "|" Or CStr(e.KeyChar) = "#" Then
            e.Handled = True
        End If
        lblChanged.Text = "1"
    End Sub


    Private Sub txtGroot_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGroot.LostFocus
        HideKeyboard("")
    End Sub

    Private Sub txtGroot_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroot.TextChanged
        frmInspectie.SetControlsProjectChange(True, 0)
        On Error Resume Next
        Dim theTextBox As TextBox = DirectCast(sender, TextBox)
        If Not IsNothing(theTextBox) Then
            ' Assigning Text here raises TextChanged again, but the second pass finds nothing left
            ' to remove.
            If theTextBox.Text.IndexOf("|") > -1 Or theTextBox.Text.IndexOf("#") > -1 Then
                theTextBox.Text = theTextBox.Text.Replace("|", "")
                theTextBox.Text = theTextBox.Text.Replace("#", "")
                theTextBox.SelectionStart = theTextBox.Text.Length
            End If
        End If
        lblChanged.Text = "1"
    End Sub

    Private Sub InvoerGroot_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If lsUitWaarde <> "OK" And lblChanged.Text = "1" Then
            ' Answering No cancels the close and keeps the form open with its edits.
            If MsgBox(TEKST(2209), vbYesNo Or vbQuestion, gsSoftwareNaam) = vbNo Then
                e.Cancel = True
            Else
            End If
        Else
        End If


    End Sub

    Private Sub InvoerGroot_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = frmHoofdmenu.Icon
        lblChanged.Visible = False
        lblChanged.Text = "0"

        lsUitWaarde = ""
    End Sub
End Class

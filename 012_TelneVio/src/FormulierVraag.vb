' A Windows Forms dialog that shows one question with answer, remark and explanation fields, and
' reports the user's choice only through DialogResult: OK or Cancel, Next as OK or Yes, and
' Previous as No. The caller reads that result and the field contents after the dialog closes.
' Typing "|", "@" or "#" is blocked in four text boxes, and every change in them also goes to a
' shared text check. The standard-text buttons open an InvoerGroot editor seeded with the box's
' text, list matching files from the central configuration folder, and copy the edited text back.
Imports System
Imports System.IO
Public Class FormulierVraag

    'Dit is de class die gebruikt wordt bij de inventarisatie bij de vragen 
    'bij alle onderdelen, waar de vragen en het antwoord worden gegeven. 
    Private lsTypeVraag As String

    Private liLastEerderIngevoerd As Integer = -2 ' -2 = nog nooit geprobeerd (controleren op wijzigingen), -1 = Laats was niet succesvol, 0..n staat voor een geselecteerd record
    Private liLastStandaardBronnen As Integer = -2 ' -2 = nog nooit geprobeerd (controleren op wijzigingen), -1 = Laats was niet succesvol, 0..n staat voor een geselecteerd record

    ''' <summary>
    ''' The caller sets this before showing the form. It is only read in Load, where both branches
    ''' set the same focus.
    ''' </summary>
    WriteOnly Property TypeVraag() As String
        Set(ByVal value As String)
            lsTypeVraag = value
        End Set
    End Property

    Private Sub FormulierVraag_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Zorgen dat de cursor verandert in een wachtscherm
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' DoEvents lets the wait cursor be painted before the rest of Load runs.
        Application.DoEvents()

        btnOK.Enabled = True

        'Focus op antwoord TextBox zetten
        If lsTypeVraag = "2" Then
            txtAntwoord.Focus()   'Veroorzaakt toch SearchIndexChanged level 1, dan pas Load level 2
        Else
            txtAntwoord.Focus()
        End If

        'Cursor verandert weer in een normale        
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Application.DoEvents()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub


    Private Sub pnlBronInspecteerbaar_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlBronInspecteerbaar.Paint

    End Sub

    Private Sub lblAanvullendOnderzoek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAanvullendOnderzoek.Click

    End Sub

    Private Sub txtAntwoord_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAntwoord.KeyPress, txtOpmerking.KeyPress, txtToelichting.KeyPress,
        txtKomtVoorIn.KeyPress

        ' Setting Handled drops the keystroke. Pasted text does not raise KeyPress, so only the
        ' TextChanged check sees it.
        If e.KeyChar = "|" Or e.KeyChar = "@" Or e.KeyChar = "#" Then e.Handled = True

    End Sub

    Private Sub txtAntwoord_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAntwoord.TextChanged, txtOpmerking.TextChanged, txtToelichting.TextChanged,
        txtKomtVoorIn.TextChanged
        ' sender is whichever of the four boxes changed.
        gsRALVORIAAlgemeen.CheckPipeAndHashInText(sender)
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' The caller can change the Next caption. When it equals TEKST(2238), Next returns Yes
        ' instead of OK, so the caller can tell this case apart from a plain OK.
        If btnNext.Text <> TEKST(2238) Then
            DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            DialogResult = System.Windows.Forms.DialogResult.Yes
        End If

    End Sub

    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        ' Previous is reported as No, the only button that returns it.
        DialogResult = System.Windows.Forms.DialogResult.No
    End Sub

    Private Sub btnStandaardTeksten_Click(sender As Object, e As EventArgs) Handles btnStandaardTekstenToelichting.Click, btnStandaardTekstenOpmerking.Click

        ' Both handled controls are Buttons, so the cast holds.
        Dim btnClicked As Button = sender

        Dim lsDirStandaardTeksten As String = ""
        Dim lsTitel As String = ""
        Dim lbSubDirectoryCompleeteMaken As Boolean
        Dim tbTextBox As TextBox

        Dim loFileInfo As System.IO.FileInfo()

        ' The button name picks the editor title, the file search pattern (kept in a label's text)
        ' and the box the result is written back to.
        If btnClicked.Name = "btnStandaardTekstenToelichting" Then
            lsTitel = TEKST(4093)
            lbSubDirectoryCompleeteMaken = True
            lsDirStandaardTeksten = lblToelichtingExtensieStandaardteksten.Text
            tbTextBox = txtToelichting
        ElseIf btnClicked.Name = "btnStandaardTekstenOpmerking" Then
            lsTitel = TEKST(4092)
            lbSubDirectoryCompleeteMaken = True
            lsDirStandaardTeksten = lblOpmerkingExtensieStandaardteksten.Text
            tbTextBox = txtOpmerking
        End If
        ' An empty title means no branch matched or TEKST returned empty; leaving here keeps the
        ' unassigned tbTextBox from being used.
        If (lsTitel = "") Then
            Exit Sub
        End If
        Dim fileMemo As New InvoerGroot
        With fileMemo
            .Text = TEKST(2917) & ": '" & lsTitel & "'"
            .Icon = Opstarten.frmHoofdmenu.Icon

            ' The alternative font applies only outside preparation mode and only when the font
            ' flag is set.
            If Not gbModusVoorbereiding And ShowHide.gbSetAlternativeFontInventarisatie Then
                .filStandaardTeksten.Font = ShowHide.gfFontInventarisatie
                .txtGroot.Font = ShowHide.gfFontInventarisatie
            End If

            'Zorgen dat de splitter overeenkomt 
            General_2017.SetSplitterInvoerGroot(fileMemo)

            ' The file list starts disabled and is enabled only if at least one file is found.
            .lblStandaardTeksten.Enabled = False
            .filStandaardTeksten.Enabled = False
            If lbSubDirectoryCompleeteMaken Then
                'Direct vastleggen welke bestanden er wel en niet zijn
                Dim lsDir As String = System.IO.Path.GetDirectoryName(gsDirConfigCentraal)
                Dim ldiDirInfo As New System.IO.DirectoryInfo(lsDir)
                loFileInfo = ldiDirInfo.GetFiles(lsDirStandaardTeksten, System.IO.SearchOption.TopDirectoryOnly)

                With .filStandaardTeksten
                    .Items.Clear()
                    If loFileInfo.Length > 0 Then
                        Dim liAantal As Integer = loFileInfo.Length
                        ' The loop runs 1-based, so index liFile - 1 covers 0..Length-1. Only file
                        ' names, without folder, are added.
                        For liFile As Integer = 1 To liAantal
                            .Items.Add(loFileInfo(liFile - 1).Name)
                        Next
                    End If
                End With
                If .filStandaardTeksten.Items.Count > 0 Then
                    .lblStandaardTeksten.Enabled = True
                    .filStandaardTeksten.Enabled = True
                End If
            End If

            ' The editor starts with the current box text, with the caret at the start and nothing
            ' selected.
            .txtGroot.Text = tbTextBox.Text

            .txtGroot.SelectionStart = 0
            .txtGroot.SelectionLength = 0
            .ShowDialog()
            ' The text is copied back, trimmed, only when the editor's cmdOK is disabled after the
            ' dialog closes; otherwise the box keeps its old text.
            If Not .cmdOK.Enabled Then
                tbTextBox.Text = Trim(.txtGroot.Text)
            End If
            'Zorgen dat de splitter goed opgeslagen wordt
            General_2017.SaveSplitterInvoerGroot(fileMemo)
        End With
        ' A form shown with ShowDialog is not disposed on close, so it is released here.
        fileMemo.Dispose()
    End Sub


    Private Sub btnInformatieTonen(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInformatieTonenToelichting.Click,
        btnInformatieTonenOpmerking.Click

        ' sender.name is late-bound; both names are lowered so the match ignores case.
        Dim lsSenderNaam As String = sender.name.ToString()

        If lsSenderNaam.ToLower = "btnInformatieTonenToelichting".ToLower Then
            ' The label stores the help text with "[CRLF]" markers, which become real line breaks
            ' in the message box.
            MsgBox(lblToelichtingInformatie.Text.Replace("[CRLF]", vbNewLine), MsgBoxStyle.Information, gsSoftwareNaam)
        ElseIf lsSenderNaam.ToLower = "btnInformatieTonenOpmerking".ToLower Then
            MsgBox(lblOpmerkingInformatie.Text.Replace("[CRLF]", vbNewLine), MsgBoxStyle.Information, gsSoftwareNaam)
        End If


    End Sub

    Private Sub lblOpmerkingInformatie_Click(sender As Object, e As EventArgs) Handles lblOpmerkingInformatie.Click

    End Sub

    Private Sub lblToelichtingInformatie_Click(sender As Object, e As EventArgs) Handles lblToelichtingInformatie.Click

    End Sub

    Private Sub lstAntwoorden_DoubleClick(sender As Object, e As EventArgs) Handles lstAntwoorden.DoubleClick

        Dim liSelectedIndex = lstAntwoorden.SelectedIndex
        ' A double-click removes the item from the selection only; it stays in the list.
        lstAntwoorden.SelectedItems.Remove(lstAntwoorden.SelectedItem)
    End Sub

    Private Sub lstAntwoorden_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstAntwoorden.SelectedIndexChanged

    End Sub
End Class

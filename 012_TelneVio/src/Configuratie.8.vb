' Event handlers for the configuration form that keep entries valid as they are typed and run a
' few one-off actions. Text handlers strip '|' and '#' (and '_' in the numbering boxes) from typed
' or pasted text, and force the digit-count boxes to a whole number. Check-box handlers enable or
' disable the controls that belong to their option. Button handlers place a restart request file,
' delete the communication archive folders after confirmation, open a KisForm modally, and test
' the postcode lookup with the keys on the form before restoring the active keys.
Imports RALVORIA.General

Partial Public Class Configuratie
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One laboratory's settings; every field is a String, including ones that look like switches
    ''' or file times, so callers convert them themselves.
    ''' </summary>
    Public Structure DefLaboratoria
        Public Naam As String
        Public Klantcode As String
        Public Aanbodbestand As String
        Public AanbodbestandDateTime As String
        Public UrgentieStandaard As String
        Public AnalyseStandaard As String
        Public XSDAanbod As String
        Public XSDOpdracht As String
        Public XSDResultaat As String
        Public CommunicatieMethode As String
        Public CommunicatieMapOpdrachten As String
        Public CommunicatieMapResultaten As String
        Public FTPPath As String
        Public FTPUser As String
        Public FTPPassword As String
        Public FTPFingerprint As String
        Public FTPAddUserToPath As String
        Public AnalyseLuchtStandaard As String
        Public AnalyseKleefStandaard As String
        Public DetectLaboratorium As String
        Public NaamRapport As String
        Public Adres As String
        Public Postcode As String
        Public Plaats As String
        Public DefaultLabo As String
        Public KVKNummer As String
        Public Vestigingsnummer As String
        Public VoegRuimtenaamToe As String

    End Structure

    ''' <summary>
    ''' A standard note as title, document and remarks, all held as text.
    ''' </summary>
    Public Structure StandaardNotities
        Public Titel As String
        Public Document As String
        Public Opmerkingen As String
    End Structure


    ''' <summary>
    ''' Shared by the six auto-numbering boxes: it finds the form field matching the sender's name,
    ''' compares names case-insensitively, and cleans that field.
    ''' </summary>
    Private Sub textbox_TextChanged(sender As Object, e As EventArgs) Handles txtAutoBronnummersVoorvoegsel.TextChanged, txtAutoBronnummersDigits.TextChanged, txtAutoBronnummersAchtervoegsel.TextChanged, txtMonsterInvoerAutoNrVoorv.TextChanged, txtMonsterInvoerAutoNrDigits.TextChanged, txtMonsterInvoerAutoNrAchterv.TextChanged
        Dim oTxt As TextBox = sender
        Dim oTb As TextBox
        If oTxt.Name.ToLower = "txtMonsterInvoerAutoNrVoorv".ToLower Then oTb = txtMonsterInvoerAutoNrVoorv
        If oTxt.Name.ToLower = "txtMonsterInvoerAutoNrAchterv".ToLower Then oTb = txtMonsterInvoerAutoNrAchterv
        If oTxt.Name.ToLower = "txtMonsterInvoerAutoNrDigits".ToLower Then oTb = txtMonsterInvoerAutoNrDigits
        If oTxt.Name.ToLower = "txtAutoBronnummersVoorvoegsel".ToLower Then oTb = txtAutoBronnummersVoorvoegsel
        If oTxt.Name.ToLower = "txtAutoBronnummersDigits".ToLower Then oTb = txtAutoBronnummersDigits
        If oTxt.Name.ToLower = "txtAutoBronnummersAchtervoegsel".ToLower Then oTb = txtAutoBronnummersAchtervoegsel

        ' Removing the characters assigns Text again, which raises this handler once more; by then
        ' the text is clean, so this branch is skipped and the recursion ends.
        If Not oTb.Text.IndexOf("|") = -1 Or Not oTb.Text.IndexOf("#") = -1 Or Not oTb.Text.IndexOf("_") = -1 Then
            Try
                oTb.Text = oTb.Text.Replace("|", "")
                oTb.Text = oTb.Text.Replace("#", "")
                oTb.Text = oTb.Text.Replace("_", "")
                ' Moves the caret to the end, because replacing Text would otherwise leave it at
                ' the start while the user is typing.
                oTb.SelectionStart = oTb.Text.Length
            Catch ex As Exception

            End Try
        End If

        ' The digit-count boxes must hold an integer.
        If oTxt.Name.ToLower = "txtMonsterInvoerAutoNrDigits".ToLower Or oTxt.Name.ToLower = "txtAutoBronnummersDigits".ToLower Then
            Dim nTemp As Int32 = 0
            Try
                ' Implicit conversion from the text; if it fails, nTemp stays 0. For example "007"
                ' becomes 7 and is written back as "7", while "abc" or an empty box becomes "0".
                nTemp = oTb.Text
            Catch ex As Exception

            End Try
            ' Rewrites the box only when the text differs from the normalised number, so the
            ' TextChanged that this assignment raises finds "7" equal to "7" and stops.
            If oTb.Text <> nTemp.ToString() Then
                oTb.Text = nTemp.ToString()
                oTb.SelectionStart = oTb.Text.Length
            End If
        End If

    End Sub
    ''' <summary>
    ''' Greys out the sample auto-number options (type, prefix, digits and suffix) while automatic
    ''' numbering is off.
    ''' </summary>
    Private Sub chkMonsterInvoerAutoNrActief_CheckedChanged(sender As Object, e As EventArgs) Handles chkMonsterInvoerAutoNrActief.CheckedChanged
        Dim bEnabled As Boolean = False
        If chkMonsterInvoerAutoNrActief.Checked = False Then
            bEnabled = False
        Else
            bEnabled = True
        End If

        lblMonsterInvoer2.Enabled = bEnabled
        cmbMonsterInvoerTypeMonster.Enabled = bEnabled
        lblMonsterInvoer3.Enabled = bEnabled
        txtMonsterInvoerAutoNrVoorv.Enabled = bEnabled
        lblMonsterInvoer4.Enabled = bEnabled
        txtMonsterInvoerAutoNrDigits.Enabled = bEnabled
        lblMonsterInvoer5.Enabled = bEnabled
        txtMonsterInvoerAutoNrAchterv.Enabled = bEnabled
    End Sub
    ''' <summary>
    ''' Allows only values from the list: typed text that is not an item clears the box and selects
    ''' the first item, so the list must hold at least one item.
    ''' </summary>
    Private Sub cmbMonsterInvoerTypeMonster_TextChanged(sender As Object, e As EventArgs) Handles cmbMonsterInvoerTypeMonster.TextChanged
        If cmbMonsterInvoerTypeMonster.Items.Contains(cmbMonsterInvoerTypeMonster.Text) = False Then
            cmbMonsterInvoerTypeMonster.Text = ""
            cmbMonsterInvoerTypeMonster.SelectedIndex = 0
        End If
    End Sub


    ''' <summary>
    ''' Enables the source auto-number prefix, digits and suffix, and the two copy options, only
    ''' while automatic source numbering is checked.
    ''' </summary>
    Private Sub chkAutoBronnummers_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoBronnummers.CheckedChanged
        Dim bEnabled As Boolean = False
        If chkAutoBronnummers.Checked = False Then
            bEnabled = False
        Else
            bEnabled = True
        End If

        lblAutoBronnummers1.Enabled = bEnabled
        txtAutoBronnummersVoorvoegsel.Enabled = bEnabled
        lblAutoBronnummers2.Enabled = bEnabled
        txtAutoBronnummersDigits.Enabled = bEnabled
        lblAutoBronnummers3.Enabled = bEnabled
        txtAutoBronnummersAchtervoegsel.Enabled = bEnabled
        lblAutoBronnummers4.Enabled = bEnabled

        chkAutoBronnummersKopieBronNieuweWaarde.Enabled = bEnabled
        chkAutoBronnummersKopieBronViaRuimteNieuweWaarde.Enabled = bEnabled

    End Sub

    ''' <summary>
    ''' Account and password fields are editable only when mail authentication is on; their contents
    ''' are kept when they are disabled.
    ''' </summary>
    Private Sub chkEmailAuthentication_CheckedChanged(sender As Object, e As EventArgs) Handles chkEmailAuthentication.CheckedChanged
        If chkEmailAuthentication.Checked Then
            lblEmailCredentialsAccount.Enabled = True
            txtEmailCredentialsAccount.Enabled = True
            lblEmailCredentialsPassword.Enabled = True
            txtEmailCredentialsPassword.Enabled = True
        Else
            lblEmailCredentialsAccount.Enabled = False
            txtEmailCredentialsAccount.Enabled = False
            lblEmailCredentialsPassword.Enabled = False
            txtEmailCredentialsPassword.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Swallows every typed character, so the disk-space box and the font-size spinners change only
    ''' by means that raise no KeyPress, such as the spin buttons or code.
    ''' </summary>
    Private Sub txtDiskruimte_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDiskruimte.KeyPress, updFontsizeAlgemeen.KeyPress, updFontsizeTreeview.KeyPress, updFontsizeGrid.KeyPress, updFontsizeMenus.KeyPress, updFontsizeOptions.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Restores the default font sizes: 13 for general, menus and options, and 12 for the tree view
    ''' and grid.
    ''' </summary>
    Private Sub btnFontsizeReset_Click(sender As Object, e As EventArgs) Handles btnFontsizeReset.Click
        updFontsizeAlgemeen.Value = 13
        updFontsizeTreeview.Value = 12
        updFontsizeGrid.Value = 12
        updFontsizeMenus.Value = 13
        updFontsizeOptions.Value = 13
    End Sub

    ''' <summary>
    ''' Blocks typing '|' and '#' in the general text boxes; the TextChanged handler below also
    ''' removes them when they arrive by paste.
    ''' </summary>
    Private Sub Textboxes_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtRALVORIABedrijfID2.KeyPress, txtProjEmail.KeyPress, txtProjTelefoon.KeyPress, txtProjNaam.KeyPress, txtEmailAuteur.KeyPress, TOESTELTXT.KeyPress, AUTEURTXT.KeyPress, txtRALVORIABedrijfID.KeyPress, BEDRIJFSNAAMTXT.KeyPress, txtSCACode.KeyPress, txtCertificaat.KeyPress, txtWebsite.KeyPress, txtEmail.KeyPress, FAXTXT.KeyPress, PHONETXT.KeyPress, PBPOSTCODETXT.KeyPress, PBNUMTXT.KeyPress, POSTCODETXT.KeyPress, STRAATNAAMTXT.KeyPress
        If e.KeyChar = "|" Or e.KeyChar = "#" Then
            e.Handled = True
        End If
    End Sub

    Private Sub Textboxes_TextChanged(sender As Object, e As System.EventArgs) Handles txtRALVORIABedrijfID2.TextChanged, txtProjEmail.TextChanged, txtProjTelefoon.TextChanged, txtProjNaam.TextChanged, txtEmailAuteur.TextChanged, TOESTELTXT.TextChanged, AUTEURTXT.TextChanged, txtRALVORIABedrijfID.TextChanged, BEDRIJFSNAAMTXT.TextChanged, txtSCACode.TextChanged, txtCertificaat.TextChanged, txtWebsite.TextChanged, txtEmail.TextChanged, FAXTXT.TextChanged, PHONETXT.TextChanged, PBPOSTCODETXT.TextChanged, PBNUMTXT.TextChanged, POSTCODETXT.TextChanged, STRAATNAAMTXT.TextChanged
        ' Errors in this handler are ignored, including a failed cast of the sender, and execution
        ' continues with the next statement.
        On Error Resume Next

        Dim tb As TextBox = CType(sender, TextBox)
        If Not IsNothing(tb) Then
            If tb.Name.ToLower = "txtcomplexcode" Then
                If Not tb.Text.IndexOf("_") = -1 Then
                    tb.Text = tb.Text.Replace("_", "")
                    tb.SelectionStart = tb.Text.Length
                End If
            End If

            ' Strips '|' and '#' and puts the caret at the end; the assignment raises this handler
            ' again, but the second pass finds nothing left to strip.
            If Not tb.Text.IndexOf("|") = -1 Or Not tb.Text.IndexOf("#") = -1 Then
                tb.Text = tb.Text.Replace("|", "")
                tb.Text = tb.Text.Replace("#", "")
                tb.SelectionStart = tb.Text.Length
            End If
            ' The two company ID boxes mirror each other: whichever box is edited, its text is
            ' copied into the other.
            If tb.Name.ToLower = "txtRALVORIABedrijfID".ToLower OrElse tb.Name.ToLower = "txtRALVORIABedrijfID2".ToLower Then
                If tb.Name.ToLower = "txtRALVORIABedrijfID2".ToLower Then
                    txtRALVORIABedrijfID.Text = txtRALVORIABedrijfID2.Text
                Else
                    txtRALVORIABedrijfID2.Text = txtRALVORIABedrijfID.Text
                End If
            End If
        Else
            Dim cb As ComboBox = CType(sender, ComboBox)
            If Not IsNothing(cb) Then
                ' Applies the same '|' and '#' stripping to a combo box sender.
                If Not cb.Text.IndexOf("|") = -1 Or Not cb.Text.IndexOf("#") = -1 Then
                    cb.Text = cb.Text.Replace("|", "")
                    cb.Text = cb.Text.Replace("#", "")
                    cb.SelectionStart = cb.Text.Length
                End If
            End If
        End If

        On Error GoTo 0
    End Sub

    Private Sub lstStandaardNotities_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstStandaardNotities.SelectedIndexChanged
    End Sub

    Private Sub btnResetRALVORIAService_Click(sender As Object, e As EventArgs) Handles btnResetRALVORIAService.Click
        Dim sRestartToken As String
        ' The request is only an empty file named RESTART in the Semaphore folder under the
        ' communication directory. The form does not wait for the restart; it only reports that
        ' the file was created.
        sRestartToken = gsDirCommunicatie & "Semaphore\" & "RESTART"
        Try
            Dim tt As System.IO.FileStream = System.IO.File.Create(sRestartToken)
            tt.Close()
            MessageBox.Show("Er is een verzoek ingediend om de RALVORIA service te herstarten." & vbNewLine & "Het herstarten zal ongeveer 90 seconden in beslag nemen.", gsSoftwareNaam)
            ToDump("RESTART token geplaatst in: " & sRestartToken)
        Catch ex As Exception
            MessageBox.Show("Het plaatsen van het herstart verzoek is niet gelukt.", gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ToDump("FOUT bij plaatsen RESTART token in: " & sRestartToken & " : " & ex.Message)
        End Try


    End Sub

    Private Sub btnRecycleComm_Click(sender As Object, e As EventArgs) Handles btnRecycleComm.Click
        Dim sCommDir As String = Me.txtDirCommunicatie.Text
        Dim sArchiefDirs As String = ""
        ' Lists each archive folder that exists, one bracketed path per line, for the confirmation
        ' text. This uses the folder typed on the form, not the saved communication directory.
        If System.IO.Directory.Exists(ProperPath(sCommDir) & "Received\archive") Then sArchiefDirs = sArchiefDirs & "[" & ProperPath(sCommDir) & "Received\archive\]"
        If System.IO.Directory.Exists(ProperPath(sCommDir) & "Send\archive") Then
            If Not String.IsNullOrEmpty(sArchiefDirs) Then sArchiefDirs = sArchiefDirs & vbNewLine
            sArchiefDirs = sArchiefDirs & "[" & ProperPath(sCommDir) & "Send\archive\]"
        End If
        Dim r As System.Windows.Forms.DialogResult = MessageBox.Show("De archief folder(s) " & vbNewLine &
                      sArchiefDirs & " Worden nu leeggemaakt." & vbNewLine &
                      "Weet U dit zeker?", "", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
        ' Only Cancel aborts; if neither folder exists, OK still proceeds and nothing is deleted.
        If r = Windows.Forms.DialogResult.Cancel Then Exit Sub

        If System.IO.Directory.Exists(ProperPath(sCommDir) & "Received\archive") Then
            Dim o As New System.IO.DirectoryInfo(ProperPath(sCommDir) & "Received\archive")
            ' A recursive delete removes the archive folder itself along with everything in it,
            ' not just its contents.
            o.Delete(True)
        End If
        If System.IO.Directory.Exists(ProperPath(sCommDir) & "Send\archive") Then
            Dim o As New System.IO.DirectoryInfo(ProperPath(sCommDir) & "Send\archive")
            o.Delete(True)
        End If
        MessageBox.Show("De archief folders zijn opgeschoond.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btnKis_Click(sender As Object, e As EventArgs) Handles btnKIS2.Click
        ' A new form is stored in the shared frmKis each time; both apply options are unchecked
        ' and hidden, with their label, before it is shown modally.
        frmKis = New KisForm
        With frmKis
            Dim oSender As System.Windows.Forms.Button = CType(sender, System.Windows.Forms.Button)
            .chkToepassenOpdrachtgever.Checked = False
            .chkToepassenEigenaar.Checked = False
            .chkToepassenOpdrachtgever.Visible = False
            .chkToepassenEigenaar.Visible = False
            .Label4.Visible = False
            .ShowDialog()
        End With
    End Sub

    Private Sub Label26_Click(sender As Object, e As EventArgs) Handles Label26.Click
    End Sub

    Private Sub Label35_Click(sender As Object, e As EventArgs) Handles Label35.Click
    End Sub

    Private Sub Label21_Click(sender As Object, e As EventArgs) Handles Label21.Click
    End Sub

    Private Sub Label22_Click(sender As Object, e As EventArgs) Handles Label22.Click
    End Sub

    Private Sub OpenFileDialog2_FileOk(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog2.FileOk

    End Sub

    Private Sub txtDirConfigCentraal_TextChanged(sender As Object, e As EventArgs) Handles txtDirConfigCentraal.TextChanged

    End Sub

    ''' <summary>
    ''' Runs on both checking and unchecking, and passes "ODBC" each time.
    ''' </summary>
    Private Sub optDatabaseODBC_CheckedChanged(sender As Object, e As EventArgs) Handles optDatabaseODBC.CheckedChanged
        SetExportTypeVelden("ODBC")
    End Sub

    ''' <summary>
    ''' Tests the postcode service with the key and secret typed on the form, without saving them.
    ''' The current key and secret are saved, the form's values are applied for one lookup, and the
    ''' saved values are put back at the end. Nothing happens if the lookup object is not set.
    ''' </summary>
    Private Sub btnPostcodeNLAPITest_Click(sender As Object, e As EventArgs) Handles btnPostcodeNLAPITest.Click
        If IsNothing(gsRALVORIAPostcodeNLFunctions) Then
            Exit Sub
        End If
        Dim sOldKey As String = gsRALVORIAPostcodeNLFunctions.APIKey
        Dim sOldSecret As String = gsRALVORIAPostcodeNLFunctions.APISecret


        gsRALVORIAPostcodeNLFunctions.APIKey = txtPostcodeNLAPIKey.Text
        gsRALVORIAPostcodeNLFunctions.APISecret = txtPostcodeNLAPISecret.Text
        ' The dump only shows whether a value is present, as "****", never the key or secret
        ' itself.
        If gbMakeDataDump Then ToDump("Key=" & If(String.IsNullOrEmpty(gsRALVORIAPostcodeNLFunctions.APIKey), "", "****"))
        If gbMakeDataDump Then ToDump("Key=" & If(String.IsNullOrEmpty(gsRALVORIAPostcodeNLFunctions.APISecret), "", "****"))
        Dim bGoodRequestResult As Boolean = False
        Dim oResult As RALVORIA_PostcodeNL_Functions.GetPostcodeNLData_Results
        oResult = gsRALVORIAPostcodeNLFunctions.GetAddressForPostcodeNumber("7234SP", "22", "A")
        If gbMakeDataDump Then ToDump("Uit=" & oResult.Result.ToString)
        If gbMakeDataDump Then
            ' Replaces missing result fields with "NTH" so the ToString calls that follow do not
            ' fail on Nothing.
            If IsNothing(oResult.ResultMessage) Then oResult.ResultMessage = "NTH"
            ToDump("Uit=" & oResult.ResultMessage.ToString)
            If IsNothing(oResult.Streetname) Then oResult.Streetname = "NTH"
            ToDump("Uit=" & oResult.Streetname.ToString)
            If IsNothing(oResult.City) Then oResult.City = "NTH"
            ToDump("Uit=" & oResult.City.ToString)
        End If
        ' Success needs both an Ok result code and the expected street and city for the fixed test
        ' address, compared case-insensitively.
        If oResult.Result = RALVORIA_PostcodeNL_Functions.GetPostcodeNLData_ResultCode.Ok Then
            bGoodRequestResult = False
            If oResult.Streetname.ToLower = "dorpsstraat" And oResult.City.ToLower = "wichmond" Then bGoodRequestResult = True
        End If

        ' TEKST(4117) is shown when the test failed, and TEKST(4118) when it passed.
        If Not bGoodRequestResult Then
            MsgBox(TEKST(4117), MsgBoxStyle.Information, gsSoftwareNaam)
        Else
            MsgBox(TEKST(4118), MsgBoxStyle.Information, gsSoftwareNaam)
        End If
        ' Restores the previous credentials, so values that were only typed in stay inactive until
        ' the configuration is saved.
        gsRALVORIAPostcodeNLFunctions.APIKey = sOldKey
        gsRALVORIAPostcodeNLFunctions.APISecret = sOldSecret

    End Sub

    ''' <summary>
    ''' Holding the button down shows the key and secret in plain text; releasing it masks both
    ''' again with '*'.
    ''' </summary>
    Private Sub btnPostcodeNLShowKey_MouseDown(sender As Object, e As MouseEventArgs) Handles btnPostcodeNLShowKey.MouseDown
        txtPostcodeNLAPIKey.PasswordChar = ""
        txtPostcodeNLAPISecret.PasswordChar = ""

    End Sub


    Private Sub btnPostcodeNLShowKey_MouseUp(sender As Object, e As MouseEventArgs) Handles btnPostcodeNLShowKey.MouseUp
        txtPostcodeNLAPIKey.PasswordChar = "*"
        txtPostcodeNLAPISecret.PasswordChar = "*"
    End Sub

End Class

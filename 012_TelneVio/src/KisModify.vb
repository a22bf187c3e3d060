' Form for entering or changing customer information. On OK it first checks phone and fax fields
' character by character, then checks e-mail fields with IsValidEmail, then requires company name,
' correspondence address and city. Only when every check passes does it set gsWizardAnswerSub to
' "OK"; Load sets it to "ANNULEREN", so any other way of closing leaves that value. When
' gsFlagPostcodeNLAPI is "1", entering certain address fields fills an empty city/address or
' postcode through the Postcode.nl helper functions. A logo chosen by dialog or by drag-and-drop
' always goes through LoadPictureboxLogo, which remembers the folder in the ini file, scales the
' image into a 332x109 area and puts the path in the label.
Imports TelneVio.Opstarten

Imports RALVORIA.General
Imports System.IO
Imports System.Runtime.InteropServices

Public Class KisModify

    ''' <summary>
    ''' Checks run in a fixed order and the first failure focuses its field, shows a message and
    ''' leaves the sub. Later fields are then not checked and gsWizardAnswerSub keeps its Load
    ''' value. An empty phone, fax or e-mail field skips its format check, so only the three
    ''' required fields below block an empty form.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim x As Integer
        Dim s As String

        Dim lsStringTelefoon As String = ""

        Dim dummy As Integer = 0

        'CONTROLE TELEFOON
        lsStringTelefoon = Trim$(Telefoon_BedrijfTextBox.Text)
        If lsStringTelefoon <> "" Then 'Dus er is tekst
            For x = 1 To Len(lsStringTelefoon)
                s = Mid$(lsStringTelefoon, x, 1)
                ' A character passes only if it is a digit, dash, space or parenthesis. For
                ' example "(010) 123-45" passes, while "+31 10" stops at the "+". The same rule is
                ' repeated for the contact phone and company fax below.
                If s <> "-" And s <> " " And s <> "(" And s <> ")" And (s < "0" Or s > "9") Then
                    Telefoon_BedrijfTextBox.Focus()
                    MsgBox("Telefoon moet telefoonnummer zijn.", MsgBoxStyle.Exclamation, "Fout")
                    dummy = 1
                    Exit Sub
                End If
            Next
        End If

        lsStringTelefoon = Trim$(Telefoon_ContTextBox.Text)
        If lsStringTelefoon <> "" Then 'Dus er is tekst
            For x = 1 To Len(lsStringTelefoon)
                s = Mid$(lsStringTelefoon, x, 1)
                If s <> "-" And s <> " " And s <> "(" And s <> ")" And (s < "0" Or s > "9") Then
                    Telefoon_ContTextBox.Focus()
                    MsgBox("Telefoon moet telefoonnummer zijn.", MsgBoxStyle.Exclamation, "Fout")
                    dummy = 1
                    Exit Sub
                End If
            Next
        End If

        lsStringTelefoon = Trim$(Fax_BedrijfTextBox.Text)
        If lsStringTelefoon <> "" Then 'Dus er is tekst
            For x = 1 To Len(lsStringTelefoon)
                s = Mid$(lsStringTelefoon, x, 1)
                If s <> "-" And s <> " " And s <> "(" And s <> ")" And (s < "0" Or s > "9") Then
                    Fax_BedrijfTextBox.Focus()
                    MsgBox("Faxnummer moet telefoon nummer zijn.", MsgBoxStyle.Exclamation, "Fout")
                    dummy = 1
                    Exit Sub
                End If
            Next
        End If

        'CONTROLE EMAIL ADRESSEN 
        lsStringTelefoon = Trim$(Email_bedrijfTextBox.Text)
        If lsStringTelefoon <> "" Then 'Dus er is tekst
            ' Only non-empty e-mail text reaches IsValidEmail; the result of that call alone
            ' decides acceptance.
            If Not RALVORIA.General.Email.IsValidEmail(lsStringTelefoon) Then
                Email_bedrijfTextBox.Focus()
                MsgBox("E-mail adres is onjuist", MsgBoxStyle.Exclamation, "Fout")
                dummy = 1
                Exit Sub
            End If
        End If

        lsStringTelefoon = Trim$(Email_ContTextBox.Text)
        If lsStringTelefoon <> "" Then 'Dus er is tekst
            If Not RALVORIA.General.Email.IsValidEmail(lsStringTelefoon) Then
                Email_ContTextBox.Focus()
                MsgBox("E-mail adres is onjuist", MsgBoxStyle.Exclamation, "Fout")
                dummy = 1
                Exit Sub
            End If
        End If


        'verplichte velden
        If Trim$(BedrijfTextBox.Text) = "" Then
            ' Required fields are checked after all format checks. Their messages use the software
            ' name as title and Information style, unlike the "Fout" format messages above.
            MsgBox("Bedrijfsnaam moet ingevuld zijn!", MsgBoxStyle.Information, gsSoftwareNaam)
            BedrijfTextBox.Focus()
            Exit Sub
        End If
        If Trim$(Correspondentie_adresTextBox.Text) = "" Then
            MsgBox("Correspondentieadres moet ingevuld zijn!", MsgBoxStyle.Information, gsSoftwareNaam)
            Correspondentie_adresTextBox.Focus()
            Exit Sub
        End If
        If Trim$(PlaatsTextBox.Text) = "" Then
            MsgBox("Plaatsnaam moet ingevuld zijn!", MsgBoxStyle.Information, gsSoftwareNaam)
            PlaatsTextBox.Focus()
            Exit Sub
        End If


        ' Setting "OK" here, just before closing, is the only way the form reports acceptance
        ' through this global.
        gsWizardAnswerSub = "OK"
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Takes only the first dropped path: the loop exits after one item. Files is used from index
    ''' 1, with index 0 left empty. Dropping three files gives iAantalFiles = 1 and Files(1) = the
    ''' first path. No file type check happens here; a file that is not an image is handled by the
    ''' load error path in LoadPictureboxLogo.
    ''' </summary>
    Private Sub KisModify_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Dim lsKey As String = ""
        Dim blNormalDrop As Boolean = False
        Dim blOutlookDrop As Boolean = False

        Dim iAantalFiles As Integer = 0
        Dim iTeller As Integer = 0
        Dim Files(iAantalFiles) As String

        Dim sFilename, sFoldername As String

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then

            For Each File As String In e.Data.GetData(DataFormats.FileDrop)
                iAantalFiles = iAantalFiles + 1
                ReDim Preserve Files(iAantalFiles)

                Files(iAantalFiles) = File
                Exit For
            Next

            blNormalDrop = True
        End If

        sFoldername = ""
        If blNormalDrop = True And iAantalFiles > 0 Then
            For iTeller = 1 To iAantalFiles
                sFilename = Files(iTeller)
                LoadPictureboxLogo(sFilename)
                Exit For
            Next
        End If
    End Sub

    ''' <summary>
    ''' Copy is offered only for file-list data. Setting None refuses the drop, so other data such
    ''' as plain text never reaches the DragDrop handler.
    ''' </summary>
    Private Sub KisModify_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        Dim e_format() As String = e.Data.GetFormats()
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ToDump("Filedrop")
            e.Effect = DragDropEffects.Copy
        Else
            ToDump("None drop")
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub KisModify_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        'Nothing to do here....
    End Sub

    ''' <summary>
    ''' Form setup. It centres the form on the size returned by
    ''' StartUpPositionFormGetSmallestScreen: a 1920x1080 size and an 800x600 form give a location
    ''' of (560, 240). It also fills the gender list and sets gsWizardAnswerSub to its cancel
    ''' default before the user can act.
    ''' </summary>
    Private Sub KisModify_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Icon = frmHoofdmenu.Icon
        Me.Text = gsSoftwareNaam & " - Klantinformatie"

        Dim loScreenSize As Size = gsRALVORIAGeneral.StartUpPositionFormGetSmallestScreen()
        Me.Location = New Point(CInt((loScreenSize.Width - Me.Width) / 2), CInt((loScreenSize.Height - Me.Height) / 2))

        GeslachtComboBox.Items.Add("Mevr.")
        GeslachtComboBox.Items.Add("Dhr.")

        gsWizardAnswerSub = "ANNULEREN"

        gbNietReageren = False

    End Sub

    ''' <summary>
    ''' One handler for every input field. It shows the on-screen keyboard each time a field gets
    ''' focus; the LostFocus handler hides it again. The sender is an Object, so sender.Name is
    ''' resolved at run time. Names are compared in lower case, so the lookups below react only to
    ''' the named fields, whatever their casing.
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles BedrijfTextBox.GotFocus, _
    Telefoon_BedrijfTextBox.GotFocus, _
    Fax_BedrijfTextBox.GotFocus, _
    Email_bedrijfTextBox.GotFocus, _
    Bezoek_PostcodeTextBox.GotFocus, _
    Bezoek_PlaatsTextBox.GotFocus, _
    Bezoek_AdresTextBox.GotFocus, _
    CrediteurnummerTextBox.GotFocus, _
    KlantnummerTextBox.GotFocus, _
    Correspondentie_adresTextBox.GotFocus, _
    PostcodeTextBox.GotFocus, _
    PlaatsTextBox.GotFocus, _
    LandTextBox.GotFocus, RechtspersoonTextBox.GotFocus, _
    Type_BedrijfTextBox.GotFocus, _
    AchternaamTextBox.GotFocus, _
    VoorvoegselTextBox.GotFocus, _
    GeslachtComboBox.GotFocus, _
    InitialenTextBox.GotFocus, _
    AfdelingTextBox.GotFocus, _
    Telefoon_ContTextBox.GotFocus, _
    Email_ContTextBox.GotFocus

        Dim huisnummer As String = ""

        'Postcode.nl
        'Vaststellen optie
        If gsFlagPostcodeNLAPI = "1" Then
            ' Dependent on which control the focus comes. In this case, from PlaatsTextbox or Correspondentie_adresTextbox
            If ((sender.Name.ToString.ToLower = "Correspondentie_adresTextBox".ToLower) OrElse (sender.Name.ToString.ToLower = "PlaatsTextBox".ToLower)) AndAlso PlaatsTextBox.Text = "" Then
                Dim post As String
                Dim straat As String
                Dim number As String
                ' Address lookup for the correspondence address. It runs only when the city is
                ' still empty. It splits the address text into street and number parts and asks
                ' for the address that belongs to the postcode and number. Result 0 is treated as
                ' success; any other result leaves both fields as they were.
                gsRALVORIAPostcodeNLFunctions.SplitAddressForAddressCall(Correspondentie_adresTextBox.Text, straat, number)
                Dim GetPostcodeNLData_Results As RALVORIA.General.RALVORIA_PostcodeNL_Functions.GetPostcodeNLData_Results = gsRALVORIAPostcodeNLFunctions.GetAddressForPostcodeNumber(PostcodeTextBox.Text, straat, number)
                If GetPostcodeNLData_Results.Result = 0 Then
                    ' The new address text is the returned street name, two spaces, then the split
                    ' street and number parts joined, with the ends trimmed. The city is taken
                    ' from the lookup.
                    Correspondentie_adresTextBox.Text = (GetPostcodeNLData_Results.Streetname & "  " & straat & number).Trim
                    PlaatsTextBox.Text = GetPostcodeNLData_Results.City
                End If
            End If
        End If

        'Postcode.nl
        'Vaststellen optie
        If gsFlagPostcodeNLAPI = "1" Then
            ' Dependent on which control the focus comes. In this case, from PostcodeTextBox
            If sender.Name.ToString.ToLower = "PostcodeTextBox".ToLower() AndAlso PostcodeTextBox.Text = "" Then
                Dim post As String
                Dim straat As String
                Dim number As String
                gsRALVORIAPostcodeNLFunctions.SplitAddressForPostcodeCall(Correspondentie_adresTextBox.Text, post, straat, number)
                ' Reverse lookup, started by entering an empty postcode field. The parts are
                ' trimmed here, unlike in the address lookup. The returned results are not read in
                ' this form; the postcode textbox itself is handed to the call.
                Dim GetPostcodeNLData_Results As RALVORIA.General.RALVORIA_PostcodeNL_Functions.GetPostcodeNLData_Results = gsRALVORIAPostcodeNLFunctions.GetPostcodeForAddress(post, straat.Trim, number.Trim, PlaatsTextBox.Text, PostcodeTextBox)
            End If
        End If

        'Postcode.nl
        'Vaststellen optie
        If gsFlagPostcodeNLAPI = "1" Then
            ' Dependent on which control the focus comes. In this case, from Bezoek_PlaatsTextbox of Bezoek_AdresTextbox
            If ((sender.Name.ToString.ToLower = "Bezoek_AdresTextBox".ToLower) OrElse (sender.Name.ToString.ToLower = "Bezoek_PlaatsTextBox".ToLower)) AndAlso Bezoek_PlaatsTextBox.Text = "" Then
                Dim post As String
                Dim straat As String
                Dim number As String
                gsRALVORIAPostcodeNLFunctions.SplitAddressForAddressCall(Bezoek_AdresTextBox.Text, straat, number)
                ' The same address lookup as for the correspondence fields, but for the visiting
                ' address, its postcode and its city. It is guarded by an empty visiting city.
                Dim GetPostcodeNLData_Results As RALVORIA.General.RALVORIA_PostcodeNL_Functions.GetPostcodeNLData_Results = gsRALVORIAPostcodeNLFunctions.GetAddressForPostcodeNumber(Bezoek_PostcodeTextBox.Text, straat, number)
                If GetPostcodeNLData_Results.Result = 0 Then
                    Bezoek_AdresTextBox.Text = (GetPostcodeNLData_Results.Streetname & "  " & straat & number).Trim
                    Bezoek_PlaatsTextBox.Text = GetPostcodeNLData_Results.City
                End If
            End If
        End If

        'Postcode.nl
        'Vaststellen optie
        If gsFlagPostcodeNLAPI = "1" Then
            ' Dependent on which control the focus comes. In this case, from Bezoek_PostcodeTextbox
            If sender.Name.ToString.ToLower = "Bezoek_PostcodeTextBox".ToLower() AndAlso Bezoek_PostcodeTextBox.Text = "" Then
                Dim post As String
                Dim straat As String
                Dim number As String
                gsRALVORIAPostcodeNLFunctions.SplitAddressForPostcodeCall(Bezoek_AdresTextBox.Text, post, straat, number)
                ' The same reverse lookup for the visiting address, started by entering an empty
                ' visiting postcode field.
                Dim GetPostcodeNLData_Results As RALVORIA.General.RALVORIA_PostcodeNL_Functions.GetPostcodeNLData_Results = gsRALVORIAPostcodeNLFunctions.GetPostcodeForAddress(post, straat.Trim, number.Trim, Bezoek_PlaatsTextBox.Text, Bezoek_PostcodeTextBox)
            End If
        End If

        'happy screen
        ShowKeyboard("")
    End Sub

    Private Sub TextBox_KeyPress(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles BedrijfTextBox.KeyPress, _
        Telefoon_BedrijfTextBox.KeyPress, _
        Fax_BedrijfTextBox.KeyPress, _
        Email_bedrijfTextBox.KeyPress, _
        Bezoek_PostcodeTextBox.KeyPress, _
        Bezoek_PlaatsTextBox.KeyPress, _
        Bezoek_AdresTextBox.KeyPress, _
        CrediteurnummerTextBox.KeyPress, _
        KlantnummerTextBox.KeyPress, _
        Correspondentie_adresTextBox.KeyPress, _
        PostcodeTextBox.KeyPress, _
        PlaatsTextBox.KeyPress, _
        LandTextBox.KeyPress, RechtspersoonTextBox.KeyPress, _
        Type_BedrijfTextBox.KeyPress, _
        AchternaamTextBox.KeyPress, _
        VoorvoegselTextBox.KeyPress, _
        GeslachtComboBox.KeyPress, _
        InitialenTextBox.KeyPress, _
        AfdelingTextBox.KeyPress, _
        Telefoon_ContTextBox.KeyPress, _
        Email_ContTextBox.KeyPress

        ' "|" and "#" are swallowed on every listed field, so they cannot be typed. KeyPress does
        ' not see pasted text, so pasted text is not filtered here.
        If CStr(e.KeyChar) = "|" Or CStr(e.KeyChar) = "#" Then e.Handled = True

    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles BedrijfTextBox.LostFocus, _
        Telefoon_BedrijfTextBox.LostFocus, _
        Fax_BedrijfTextBox.LostFocus, _
        Email_bedrijfTextBox.LostFocus, _
        Bezoek_PostcodeTextBox.LostFocus, _
        Bezoek_PlaatsTextBox.LostFocus, _
        Bezoek_AdresTextBox.LostFocus, _
        CrediteurnummerTextBox.LostFocus, _
        KlantnummerTextBox.LostFocus, _
        Correspondentie_adresTextBox.LostFocus, _
        PostcodeTextBox.LostFocus, _
        PlaatsTextBox.LostFocus, _
        LandTextBox.LostFocus, RechtspersoonTextBox.LostFocus, _
        Type_BedrijfTextBox.LostFocus, _
        AchternaamTextBox.LostFocus, _
        VoorvoegselTextBox.LostFocus, _
        GeslachtComboBox.LostFocus, _
        InitialenTextBox.LostFocus, _
        AfdelingTextBox.LostFocus, _
        Telefoon_ContTextBox.LostFocus, _
        Email_ContTextBox.LostFocus

        ' Pairs with ShowKeyboard in the GotFocus handler. Moving between two fields hides the
        ' keyboard for the old field and shows it for the new one.
        HideKeyboard("")
    End Sub

    Private Sub KlantnummerTextBox_TextChanged(sender As Object, e As EventArgs) Handles KlantnummerTextBox.TextChanged
    End Sub


    Private Sub btnLogoSelect_Click(sender As Object, e As EventArgs) Handles btnLogoSelect.Click
        Dim Title As String = ""
        Dim FileName As String = ""

        Dim InitialDirectory As String = ""

        Dim lsLogo As String = ""

        Dim png_dir As String = ""

        Title = TEKST(4106)

        ' The start folder is the last logo folder stored under "Last"/"KisLogo". It falls back to
        ' gsDirProject when the key is absent or the stored folder no longer exists.
        png_dir = IniFileVelsaviaIni.GetString("Last", "KisLogo", gsDirProject)
        If Not Directory.Exists(png_dir) Then
            png_dir = gsDirProject
        End If

        ' The form borrows the open file dialog of frmInspectie. RestoreDirectory puts the working
        ' directory back after the dialog closes. Only a file confirmed with OK is loaded.
        With frmInspectie.OpenFileDialog1
            .Title = Title
            .InitialDirectory = png_dir
            .FileName = ""
            .CheckFileExists = True
            .Multiselect = False
            .RestoreDirectory = True
            .Filter = TEKST(100) & "|*.PNG;*.BMP;*.DIB;*.WMF;*.ICO;*.WPG;*.JPG;*.CGM;*.EPS;*.TIF;*.PCX;*.GIF;*.PCT;*.ADI;*.PLT;*.DXF;*.CDR;*.HGL;*.HPG;*.PCD;*.PIC;*.TGA;*.SVG"

            ' toon het bestands dialoogvenster.
            If frmInspectie.OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                FileName = .FileName
                LoadPictureboxLogo(FileName)

            End If
        End With

    End Sub

    Private Sub lblLogoGeselecteerdItem_Click(sender As Object, e As EventArgs) Handles lblLogoGeselecteerdItem.Click

    End Sub

    Private Sub btnLogoDelete_Click(sender As Object, e As EventArgs) Handles btnLogoDelete.Click
        ' Clears only the image and the label; the picture box keeps its last scaled size.
        picLogo.Image = Nothing
        lblLogoGeselecteerdItem.Text = "[EMPTY]"
    End Sub

    ''' <summary>
    ''' Shared by the file dialog and drag-and-drop. The folder is saved before the file is opened,
    ''' so it is remembered even when the load fails. "C:\logos\a.png" stores "C:\logos\". A path
    ''' without "\" gives LastIndexOf -1 and so stores an empty string.
    ''' </summary>
    Public Sub LoadPictureboxLogo(lsFilenaam As String)
        'Deze sub laad het geselecteerde logo (lsFilename) in de picturebox (PicLogo). Come down to it the logo is successfully
        'transfered to the picturebox. The filename is returned via the lblLogoGeselecteerdItem.text parameter.

        Dim lsStr As String = lsFilenaam

        'Save (last) dir
        lsStr = lsStr.Substring(0, lsStr.LastIndexOf("\") + 1)
        IniFileVelsaviaIni.WriteString("Last", "KisLogo", lsStr)

        With picLogo
            Dim loSize As Size = .Size
            .Visible = False
            .SizeMode = PictureBoxSizeMode.AutoSize
            ' With AutoSize, Load makes the box take the image's own pixel size. The scaling below
            ' uses that size.
            .ImageLocation = lsFilenaam

            Dim ox As Integer
            Dim oy As Integer

            Dim rx As Double
            Dim ry As Double

            ' When the file does not exist, Load is skipped. The scaling then starts from whatever
            ' size the box has at that moment.
            If File.Exists(lsFilenaam) Then
                ' On a load error the box is shown again at its old size and the sub ends, so no
                ' scaling or label update happens for a file that is not an image.
                Try
                    .Load() 'zet het bestand in de pb
                Catch ex As Exception
                    .SizeMode = PictureBoxSizeMode.StretchImage
                    .Size = loSize
                    .Visible = True
                    Exit Sub
                End Try
            End If

            ' Both ratios are computed and the smaller one is used for both sides, so the image
            ' fits inside 332x109 and keeps its aspect. A 664x109 image gives rx 0.5 and ry 1, so
            ' rx is used: 332 x 54.5. Assigning to Integer rounds half to even, so the box becomes
            ' 332x54.
            rx = 332 / .Width
            ry = 109 / .Height

            If ry < rx Then
                ox = .Width * ry
                oy = .Height * ry
            Else
                ox = .Width * rx
                oy = .Height * rx
            End If

            .SizeMode = PictureBoxSizeMode.StretchImage
            .Height = oy
            .Width = ox

            ' The image is read again through a stream and copied into a new Bitmap. The displayed
            ' picture then does not depend on the stream, which is closed straight after. Errors
            ' here are only logged when gbMakeDataDump is set; otherwise they pass silently.
            Dim fs As FileStream = Nothing
            Try
                fs = New FileStream(lsFilenaam, FileMode.Open, FileAccess.Read)
                Using loImg As Image = Image.FromStream(fs)
                    .Image = New Bitmap(loImg)
                End Using
                fs.Close()

            Catch ex As Exception
                If gbMakeDataDump Then
                    ToDump("CreatePictureboxAndButtons C: error: " & ex.Message)
                End If
            Finally
                ' Closing a FileStream that is already closed has no effect, so this also covers
                ' the path where the copy threw before the explicit Close.
                If fs IsNot Nothing Then fs.Close()
            End Try

            ' Reached both after a successful copy and after a logged stream error, so the label
            ' then shows the path even without a new image.
            lblLogoGeselecteerdItem.Text = lsFilenaam
            .Visible = True

        End With
    End Sub

End Class

Imports System.IO

Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form

    ' False zolang het eigen formulier dat aan de ruimten hangt ("N2R*" in ConfigAlgemeen.ini)
    ' niet is goedgekeurd; de ruimten en bronnen blijven dan dicht.
    Private mbToepassingenActief As Boolean = True

    ' De aangevinkte categorieën per eigen formulier (unieke code), zolang het scherm open is.
    Private ReadOnly moCategorieenGekozen As New Dictionary(Of String, List(Of String))

#Region "Eigen formulieren"

    ''' <summary>True als alle verplichte vragen van eigen formulier liFormulier beantwoord zijn.</summary>
    Public Function FormApproved(ByVal liFormulier As Integer) As Boolean
        If liFormulier < 1 OrElse liFormulier > giNrFormulierData Then Return True
        Return AllMandatoryQuestionsAnswered(liFormulier)
    End Function

    ''' <summary>
    ''' Zet de ruimten en bronnen (de toepassingen onder N2T3) open of dicht; dicht zijn ze grijs en
    ''' kiest de navigatie ze niet.
    ''' </summary>
    Public Sub SetToepassingen(ByVal loTree As TreeView, ByVal lbActief As Boolean)
        mbToepassingenActief = lbActief
        Dim loNodes() As TreeNode = loTree.Nodes.Find("N2T3", True)
        If loNodes.Length = 0 Then Exit Sub
        Dim lcKleur As Color = If(lbActief, loTree.ForeColor, gcColorNodeDisabled)
        loNodes(0).ForeColor = lcKleur
        For Each loRuimte As TreeNode In loNodes(0).Nodes
            loRuimte.ForeColor = lcKleur
            For Each loBron As TreeNode In loRuimte.Nodes
                loBron.ForeColor = lcKleur
            Next
        Next
    End Sub

    ''' <summary>Vinkt de categorieën aan die voor dit formulier gekozen waren.</summary>
    Public Sub SetSelectedCaegorienCheckedbox(ByVal loLijst As CheckedListBox, ByVal liLijst As Integer)
        Dim lsGekozen As List(Of String) = Nothing
        If Not moCategorieenGekozen.TryGetValue(gsFormulierData(liLijst).UniekeCode, lsGekozen) Then Exit Sub
        For liItem As Integer = 0 To loLijst.Items.Count - 1
            loLijst.SetItemChecked(liItem, lsGekozen.Contains(loLijst.Items(liItem).ToString))
        Next
    End Sub

    ' Het eigen formulier dat getoond wordt (zijn unieke code staat in clbCategorieen.Tag).
    Private Function GetoondFormulier() As Integer
        For liForm As Integer = 1 To giNrFormulierData
            If gsFormulierData(liForm).UniekeCode = CStr(clbCategorieen.Tag) Then Return liForm
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Een andere keuze van categorieën onthoudt de keuze en toont alleen de vragen van de
    ''' aangevinkte categorieën.
    ''' </summary>
    Private Sub clbCategorieen_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles clbCategorieen.SelectedIndexChanged, clbCategorieen.MouseClick, btnSelectAll.Click, btnDeselctAll.Click
        If sender Is btnSelectAll Or sender Is btnDeselctAll Then
            For liItem As Integer = 0 To clbCategorieen.Items.Count - 1
                clbCategorieen.SetItemChecked(liItem, sender Is btnSelectAll)
            Next
        End If
        Dim liForm As Integer = GetoondFormulier()
        If liForm = -1 Then Exit Sub
        moCategorieenGekozen(gsFormulierData(liForm).UniekeCode) = clbCategorieen.CheckedItems.Cast(Of Object).Select(Function(o) o.ToString).ToList
        FillEigenFormulierLijst(liForm, True)
    End Sub

#End Region

#Region "Complex"

    ' De omschrijving van een adres (record 3) in de lijsten van het complex.
    Private Function ComplexAdres(ByVal lsRecord As String) As String
        Return Trim(gsRALVORIAAsbestos.GetLocationAddress(False, "", GetField(lsRecord, 3), GetField(lsRecord, 4), GetField(lsRecord, 5), GetField(lsRecord, 6), "", "") & " " & GetField(lsRecord, 8))
    End Function

    ''' <summary>
    ''' Vult de adressen van het complex (records 3) en het overzicht: een rij per adres, een kolom
    ''' per bron, met "X" in de cel als de bron bij het adres hoort (een record 5 met de sleutel
    ''' van het adres, veld 13, en de index van de bron, veld 37). De tag van de adrescel is het
    ''' recordnummer, die van een bronkolom "bronveld|ruimteveld|". "CHECKBUTTONS" werkt alleen de
    ''' cellen bij.
    ''' </summary>
    Public Sub ComplexAddressesLoadFrom3RecordSub(ByVal lsModus As String, ByVal liIndex As Integer)
        If lsModus <> "CHECKBUTTONS" Then
            lstComplexAddresses.Items.Clear()
            lstComplexAddressesShadow.Items.Clear()
            For liAdres As Integer = 1 To giNr3Records
                lstComplexAddresses.Items.Add(ComplexAdres(gs3Records(liAdres)))
                lstComplexAddressesShadow.Items.Add(gs3Records(liAdres))
            Next
            With dgvComplexInventory
                .Columns.Clear()
                .Rows.Clear()
                .AllowUserToAddRows = False
                .Columns.Add("Adres", TEKST(3819))
                Dim liRuimte As Integer = -1
                For liFld As Integer = 1 To NFLDS
                    If KEYFLD(liFld) = "1" Then liRuimte = liFld
                    If KEYFLD(liFld) = "2" Then
                        Dim liKolom As Integer = .Columns.Add("B" & liFld, GetField(FLDS(liFld), 1))
                        .Columns(liKolom).Tag = liFld & "|" & liRuimte & "|"
                    End If
                Next
                For liAdres As Integer = 1 To giNr3Records
                    Dim liRij As Integer = .Rows.Add()
                    .Rows(liRij).Cells(0).Value = ComplexAdres(gs3Records(liAdres))
                    .Rows(liRij).Cells(0).Tag = liAdres & "|"
                Next
            End With
        End If
        With dgvComplexInventory
            For liRij As Integer = 0 To .Rows.Count - 1
                Dim lsAdres As String = GetField(gs3Records(CInt(GetField(CStr(.Rows(liRij).Cells(0).Tag), 1))), 13)
                For liKolom As Integer = 1 To .Columns.Count - 1
                    Dim lsBron As String = GetField(FLDS(CInt(GetField(CStr(.Columns(liKolom).Tag), 1))), 37)
                    Dim lsWaarde As String = ""
                    For li5 As Integer = 1 To giNr5Records
                        If gs5Records(li5).StartsWith("5|" & lsAdres & "|" & lsBron & "|") Then lsWaarde = "X"
                    Next
                    .Rows(liRij).Cells(liKolom).Value = lsWaarde
                Next
            Next
        End With
        SetNodesDisabledComplex(Me)
    End Sub

    ' Zet de status van een adres (veld 14 van record 3) of van een bron op een adres (veld 73
    ' van record 5) uit het gekozen menu-item, "StatusAdres|n|r,g,b" of "StatusRuimteBron|n|r,g,b",
    ' voor de cel die gekozen is in het overzicht.
    Private Sub ZetComplexStatus(ByVal sender As Object, ByVal lbAdres As Boolean)
        Dim lsTag As String = CStr(CType(sender, ToolStripMenuItem).Tag)
        Dim loCel As DataGridViewCell = dgvComplexInventory.CurrentCell
        If IsNothing(loCel) Then Exit Sub
        Dim liAdres As Integer = CInt(GetField(CStr(dgvComplexInventory.Rows(loCel.RowIndex).Cells(0).Tag), 1))
        If lbAdres Then
            SetField(gs3Records(liAdres), 14, GetField(lsTag, 2))
        ElseIf loCel.ColumnIndex > 0 Then
            Dim lsBron As String = GetField(FLDS(CInt(GetField(CStr(dgvComplexInventory.Columns(loCel.ColumnIndex).Tag), 1))), 37)
            For li5 As Integer = 1 To giNr5Records
                If gs5Records(li5).StartsWith("5|" & GetField(gs3Records(liAdres), 13) & "|" & lsBron & "|") Then SetField(gs5Records(li5), 73, GetField(lsTag, 2))
            Next
        End If
        Dim lsKleur() As String = GetField(lsTag, 3).Split(","c)
        If lsKleur.Length = 3 Then loCel.Style.BackColor = Color.FromArgb(CInt(Val(lsKleur(0))), CInt(Val(lsKleur(1))), CInt(Val(lsKleur(2))))
        SetControlsProjectChange(True, 0)
    End Sub

    Private Sub mnuCplxStatAdressenItem_Clicked(ByVal sender As Object, ByVal e As EventArgs)
        ZetComplexStatus(sender, True)
    End Sub

    Private Sub mnuCplxStatRuimteBronItem_Clicked(ByVal sender As Object, ByVal e As EventArgs)
        ZetComplexStatus(sender, False)
    End Sub

    ''' <summary>
    ''' Het rechtermuismenu van het overzicht: op een adres de status van het adres, op een bron de
    ''' status of de bronnen van die cel.
    ''' </summary>
    Private Sub dgvComplexInventory_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles dgvComplexInventory.MouseClick
        If e.Button <> MouseButtons.Right Then Exit Sub
        Dim loHit As DataGridView.HitTestInfo = dgvComplexInventory.HitTest(e.X, e.Y)
        If loHit.RowIndex < 0 OrElse loHit.ColumnIndex < 0 Then Exit Sub
        dgvComplexInventory.CurrentCell = dgvComplexInventory.Rows(loHit.RowIndex).Cells(loHit.ColumnIndex)
        ctxComplexBronnen.Tag = loHit.RowIndex & "|" & loHit.ColumnIndex & "|"
        If loHit.ColumnIndex = 0 Then
            If ctxComplexStatusAdressen.Items.Count > 0 Then ctxComplexStatusAdressen.Show(dgvComplexInventory, e.Location)
        ElseIf ctxComplexStatusRuimteBron.Items.Count > 0 AndAlso CStr(dgvComplexInventory.CurrentCell.Value) <> "" Then
            ctxComplexStatusRuimteBron.Show(dgvComplexInventory, e.Location)
        Else
            ctxComplexBronnen.Show(dgvComplexInventory, e.Location)
        End If
    End Sub

    ''' <summary>
    ''' Neemt de gegevens van de bron van de gekozen cel over op andere adressen: op alle adressen
    ''' van het complex, of op de adressen die in een keuzelijst worden gekozen.
    ''' </summary>
    Private Sub ctxmenuCopyDataBron_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctxmenuCopyDataBron.Click, ctxmenuCopyDataBronViaSelectielijst.Click
        Dim liRij As Integer = -1, liKolom As Integer = -1
        Try
            liRij = CInt(GetField(CStr(ctxComplexBronnen.Tag), 1))
            liKolom = CInt(GetField(CStr(ctxComplexBronnen.Tag), 2))
        Catch ex As Exception
        End Try
        If liRij < 0 Or liKolom < 1 Then Exit Sub
        Dim liAdres As Integer = CInt(GetField(CStr(dgvComplexInventory.Rows(liRij).Cells(0).Tag), 1))
        Dim lsBron As String = GetField(FLDS(CInt(GetField(CStr(dgvComplexInventory.Columns(liKolom).Tag), 1))), 37)
        Dim lsBronRecord As String = ""
        For li5 As Integer = 1 To giNr5Records
            If gs5Records(li5).StartsWith("5|" & GetField(gs3Records(liAdres), 13) & "|" & lsBron & "|") Then lsBronRecord = gs5Records(li5)
        Next
        If lsBronRecord = "" Then Exit Sub

        Dim liDoelen As New List(Of Integer)
        If sender Is ctxmenuCopyDataBronViaSelectielijst Then
            Dim lForm As New Form With {.Text = gsSoftwareNaam, .Width = 420, .Height = 420, .StartPosition = FormStartPosition.CenterParent, .FormBorderStyle = FormBorderStyle.FixedDialog}
            Dim lLijst As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
            Dim lOK As New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
            lForm.Controls.Add(lLijst) : lForm.Controls.Add(lOK)
            lForm.AcceptButton = lOK
            For liDoel As Integer = 1 To giNr3Records
                lLijst.Items.Add(ComplexAdres(gs3Records(liDoel)))
            Next
            If lForm.ShowDialog(Me) = DialogResult.OK Then
                For Each liItem As Integer In lLijst.CheckedIndices
                    liDoelen.Add(liItem + 1)
                Next
            End If
            lForm.Dispose()
        Else
            For liDoel As Integer = 1 To giNr3Records
                liDoelen.Add(liDoel)
            Next
        End If
        For Each liDoel As Integer In liDoelen
            If liDoel = liAdres Then Continue For
            Dim lsSleutel As String = "5|" & GetField(gs3Records(liDoel), 13) & "|" & lsBron & "|"
            Dim lsRecord As String = lsBronRecord
            SetField(lsRecord, 2, GetField(gs3Records(liDoel), 13))
            Dim lbGevonden As Boolean = False
            For li5 As Integer = 1 To giNr5Records
                If gs5Records(li5).StartsWith(lsSleutel) Then gs5Records(li5) = lsRecord : lbGevonden = True
            Next
            If Not lbGevonden Then
                giNr5Records += 1
                ReDim Preserve gs5Records(giNr5Records)
                gs5Records(giNr5Records) = lsRecord
            End If
        Next
        ComplexAddressesLoadFrom3RecordSub("CHECKBUTTONS", -1)
        SetControlsProjectChange(True, 0)
    End Sub

#End Region

#Region "Lijsten ""Gericht op"" en de overige lijsten van het project"

    ''' <summary>
    ''' Voegt een onderwerp toe aan de lijst "aandacht" of "niet" (gekozen), of haalt de gekozen
    ''' onderwerpen eruit; gekozen onderwerpen zijn de gegevens van de lijst.
    ''' </summary>
    Private Sub cmdOverzichtitems_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOverzichtitemsAdd.Click, cmdOverzichtitemsDel.Click, cmdOverzichtitemsNietAdd.Click, cmdOverzichtitemsNietDel.Click
        Dim loLijst As ListBox = If(sender Is cmdOverzichtitemsAdd Or sender Is cmdOverzichtitemsDel, lstOverzichtItems, lstOverzichtItemsNiet)
        If sender Is cmdOverzichtitemsAdd Or sender Is cmdOverzichtitemsNietAdd Then
            Dim lsItem As String = RALVORIAInputbox(TEKST(4571), TEKST(4571), "").Trim.Replace("|", "").Replace("#", "")
            If lsItem = "" Then Exit Sub
            loLijst.SelectedIndices.Add(loLijst.Items.Add(lsItem))
        Else
            For liItem As Integer = loLijst.SelectedIndices.Count - 1 To 0 Step -1
                loLijst.Items.RemoveAt(loLijst.SelectedIndices(liItem))
            Next
        End If
        SetControlsProjectChange(True, 0)
    End Sub

#End Region

#Region "Opslag en uitvoer"

    ''' <summary>Slaat het project op in de projectendatabase (cloud of hybride), zoals bij sluiten.</summary>
    Private Sub tstrpMnSaveDB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tstrpMnSaveDB.Click
        If Not ProjectValideerEnSlaOp("OPSLAANDOORGAAN") Then Exit Sub
        SaveASBToDB(Me)
    End Sub

    ''' <summary>
    ''' Drukt een Word-document af op de gekozen printer. Zonder Word hier gaat het document naar
    ''' het programma dat het bestandstype afdrukt, zoals de PDF's van de werkmap.
    ''' </summary>
    Public Sub PrintWordDocument(ByVal lsBestand As String, ByVal lsPrinter As String)
        If Not File.Exists(lsBestand) Then Exit Sub
        Try
            Dim loProces As New Process()
            loProces.StartInfo.FileName = lsBestand
            loProces.StartInfo.Verb = "printto"
            loProces.StartInfo.Arguments = """" & lsPrinter & """"
            loProces.StartInfo.CreateNoWindow = True
            loProces.Start()
            loProces.WaitForExit(10000)
            loProces.Close()
        Catch ex As Exception
            ToDump("PrintWordDocument: " & ex.Message)
        End Try
    End Sub

    ' Een tijdstip uit een datumkiezer en een tijdkeuze ("HH:mm"), in de vorm van een
    ' agenda-bestand (UTC).
    Private Function AgendaTijd(ByVal ldDatum As Date, ByVal lsTijd As String) As String
        Dim ldTijd As Date = ldDatum.Date
        Dim ldUur As Date
        If Date.TryParse(lsTijd, ldUur) Then ldTijd = ldTijd.Add(ldUur.TimeOfDay)
        Return ldTijd.ToUniversalTime.ToString("yyyyMMdd'T'HHmmss'Z'")
    End Function

    ''' <summary>
    ''' Mailt de planning van de inventarisatie (MailPlanning.ini moet bestaan) met een
    ''' agenda-item als bijlage, en noteert het bij de notities en afspraken. lsModus "MELDING" na
    ''' de melding, "LOSVERZENDEN" vanaf de planning.
    ''' </summary>
    Public Sub MailPlanning(ByVal lsModus As String, ByVal lvForm As Inspectie)
        If Not File.Exists(gsDirConfigCentraal & "MailPlanning.ini") Then Exit Sub
        If cmbPlanningAanvangTijdstip.Text = "" Or cmbPlanningEindeVerwachtTijdstip.Text = "" Then
            MsgBox(TEKST(4224), MsgBoxStyle.Information, gsSoftwareNaam)
            Exit Sub
        End If
        Dim lbOk As Boolean = False
        Dim loEmail As New RALVORIA.Email.RALVORIA_Email_Functions("EMAIL_LICENSE_KEY_PLACEHOLDER", lbOk, gsDirConfigCentraal, gsDirConfig, gsDirDatabase)
        If Not lbOk Then
            MsgBox(TEKST(3403), MsgBoxStyle.Information, gsSoftwareNaam)
            Exit Sub
        End If
        loEmail.LogFile = gsDirConfig & gsNameLogFile
        loEmail.ShowMessage = True
        loEmail.SoftwareNaam = gsSoftwareNaam
        If Not loEmail.ValidateEmailSettings(gsEmailSMTP, gsEmailVan, gsEmailVanNaam) Then
            MsgBox(TEKST(4222), MsgBoxStyle.Information, gsSoftwareNaam)
            Exit Sub
        End If

        Dim lsLocatie As String = Trim(txtLocatieStreet.Text & " " & txtNumber.Text & txtNumberLetter.Text & " " & txtNumberAddition.Text) & ", " & txtLocatiePlaats.Text
        Dim lsTekst As String = TEKST(4231).Replace("[PROJECTCODE]", gsProjnaam).Replace("[LOCATIE]", lsLocatie) _
            .Replace("[STARTDATUM]", Format(dtpPlanningAanvang.Value, "dd-MM-yyyy")).Replace("[STARTTIJD]", cmbPlanningAanvangTijdstip.Text) _
            .Replace("[EINDTIJD]", cmbPlanningEindeVerwachtTijdstip.Text).Replace("[OPMERKING#1]", txtOpdrachtomschrijving.Text) _
            .Replace("[OPDRACHTGEVER]", txtOpdrachtgeverNaam.Text).Replace("[BEDRIJF]", gsRALVORIAAlgemeen.CompanyName).Replace("[CONTACTPERSOON]", gsEmailVanNaam)
        Dim lsAgenda As String = gsDirProjectAktueel & "Planning " & gsProjnaam & ".ics"
        Try
            File.WriteAllText(lsAgenda, String.Join(vbCrLf, New String() {
                "BEGIN:VCALENDAR", "VERSION:2.0", "PRODID:-//" & gsSoftwareNaam & "//NL", "BEGIN:VEVENT",
                "UID:" & gsProjnaam & "-" & Format(Now, "yyyyMMddHHmmss") & "@" & gsSoftwareNaam,
                "DTSTAMP:" & Now.ToUniversalTime.ToString("yyyyMMdd'T'HHmmss'Z'"),
                "DTSTART:" & AgendaTijd(dtpPlanningAanvang.Value, cmbPlanningAanvangTijdstip.Text),
                "DTEND:" & AgendaTijd(dtpPlanningEindeVerwacht.Value, cmbPlanningEindeVerwachtTijdstip.Text),
                "SUMMARY:" & TEKST(4226) & " " & gsProjnaam, "LOCATION:" & lsLocatie, "END:VEVENT", "END:VCALENDAR", ""}))
        Catch ex As Exception
            MsgBox(TEKST(4225) & " " & ex.Message, MsgBoxStyle.Information, gsSoftwareNaam)
            Exit Sub
        End Try

        Dim liPort As Integer = 25
        Integer.TryParse(gsEmailSMTPPort, liPort)
        Dim loResult As RALVORIA.Email.RALVORIA_Email_Functions.SendEmail_Result = loEmail.EmailCreateAndSend(gsEmailSMTP, liPort, gsEmailVan, gsEmailVanNaam, gsEmailVan, gsEmailUseSSL, gsEmailUseAuthentication, gsEmailCredentialsAccount, gsEmailCredentialsPassword, TEKST(4230) & " " & gsProjnaam, lsTekst, New String() {lsAgenda})
        If loResult.Result <> 0 Then Exit Sub

        Dim lsTitel As String = If(lsModus = "MELDING", TEKST(4242), TEKST(4240)) & " " & Date.Now.ToString
        giNrNotitiesAfspraken += 1
        ReDim Preserve gsNotitiesAfspraken(giNrNotitiesAfspraken)
        gsNotitiesAfspraken(giNrNotitiesAfspraken) = gsRALVORIAAlgemeen.Maak12Record(lsTitel, Date.Now.ToString, lsAgenda, lsTitel, Now.ToString)
        FillNotitiesAfspraken()
        SetControlsProjectChange(True, 0)
    End Sub

#End Region

End Class

''' <summary>
''' Opdrachten voor het laboratorium die niet verzonden konden worden: ze wachten als
''' "O_project_opdracht_volgnummer.XML" met een gelijknamig .OINF in "Niet verzonden opdrachten"
''' van de centrale configuratiemap.
''' </summary>
Public Module Labopdrachten

    ''' <summary>
    ''' Verzendt een wachtende opdracht (record 17: opdracht veld 4, volgnummer veld 5) opnieuw
    ''' naar het laboratorium dat regel 4 van het .OINF noemt, met de verbinding die de huidige
    ''' laboratoriuminformatie voor dat laboratorium geeft, zoals het opdrachtscherm verzendt
    ''' (IxdeRa.frmLabOpdracht.LabUploadPath). "OK" als het gelukt is; de wachtende bestanden
    ''' vervallen dan.
    ''' </summary>
    Public Function OpnieuwVerzendenLabopdracht(ByVal lsRecord As String, ByVal lsProjectcode As String) As String
        Dim lsMap As String = gsDirConfigCentraal & "Niet verzonden opdrachten\"
        Dim lsNaam As String = "O_" & lsProjectcode & "_" & GetField(lsRecord, 4) & "_" & GetField(lsRecord, 5)
        If Not File.Exists(lsMap & lsNaam & ".XML") OrElse Not File.Exists(lsMap & lsNaam & ".OINF") Then
            MsgBox(TEKST(2328), MsgBoxStyle.Information, gsSoftwareNaam)
            Return "NOTFOUND"
        End If
        Dim lsPad As String = "", lsGebruiker As String = "", lsWachtwoord As String = "", lsTechniek As String = "", lsFingerprint As String = "", lsGebruikerInPad As String = ""
        Dim lsLaboInformatie As String = Path.GetTempFileName()
        Dim lsUploadPad As String = IxdeRa.frmLabOpdracht.LabUploadPath(LaboratoriumInformatie(lsLaboInformatie), CInt(File.ReadAllLines(lsMap & lsNaam & ".OINF")(3)), lsNaam & ".XML",
            lsPad, lsGebruiker, lsWachtwoord, lsTechniek, lsFingerprint, lsGebruikerInPad)
        File.Delete(lsLaboInformatie)
        Dim lsResultaat As String = New IxdeRa.Communicatie().FTPUploadFile(lsMap & lsNaam & ".XML", lsUploadPad, lsPad, lsGebruiker, lsWachtwoord, lsTechniek, lsFingerprint, gsDirConfigCentraal)
        If Not lsResultaat.StartsWith("Controle: geslaagd") Then
            gsRALVORIAAlgemeen.ToDumpLaboVerzonden("OpnieuwVerzendenLabopdracht " & lsNaam & ": " & lsResultaat)
            MsgBox(lsResultaat, MsgBoxStyle.Information, gsSoftwareNaam)
            Return "ERROR"
        End If
        File.Delete(lsMap & lsNaam & ".XML")
        File.Delete(lsMap & lsNaam & ".OINF")
        Return "OK"
    End Function

    ''' <summary>
    ''' De laboratoriuminformatie (LaboratoriumLogin.ini), de lokale boven de centrale zoals
    ''' Configuratie ze schrijft. Configuratie slaat de wachtwoorden van de laboratoria versleuteld
    ''' op met de sleutel van het programma, die de laboratoriumcommunicatie niet kent: bestaat het
    ''' bestand, dan komt een kopie met de wachtwoorden zoals ze getypt zijn in lsKopie, en is dat
    ''' het antwoord; anders het ontbrekende bestand zelf.
    ''' </summary>
    Public Function LaboratoriumInformatie(ByVal lsKopie As String) As String
        Dim lsLaboConfig As String = If(File.Exists(gsDirConfig & "LaboratoriumLogin.ini"), gsDirConfig, gsDirConfigCentraal) & "LaboratoriumLogin.ini"
        If Not File.Exists(lsLaboConfig) Then Return lsLaboConfig
        File.Copy(lsLaboConfig, lsKopie, True)
        Dim loLaboInformatie As New RALVORIA.General.iniFile(lsKopie)
        Dim liLab As Integer = 1
        InitialiseerKeyEnIV("ENCRYPTION_KEY_PLACEHOLDER")
        Do While loLaboInformatie.GetString("Laboratorium" & liLab, "Naam", "") <> ""
            Dim lsWachtwoord As String = loLaboInformatie.GetString("Laboratorium" & liLab, "FTPPassword", "")
            Dim lsOntsleuteld As String = Trim(OntsleutelTekst(lsWachtwoord))
            If lsWachtwoord <> "" And lsOntsleuteld <> "ERROR" Then loLaboInformatie.WriteString("Laboratorium" & liLab, "FTPPassword", lsOntsleuteld)
            liLab += 1
        Loop
        Return lsKopie
    End Function

End Module

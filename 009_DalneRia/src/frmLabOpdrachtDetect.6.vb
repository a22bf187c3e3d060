' Handles the OK button. It validates the form and the results grid, groups the grid rows by the
' value of one column, and for each group builds an AnalyseAanvraagRequest, registers it through
' CommunicatieDetect, writes it as a line-based request file in _projectDirectory and records the
' outcome in _results. The form stays disabled for the whole run. Every validation failure, and
' any registration result that aborts, shows a message, re-enables the form and leaves; a complete
' run closes the form. Inside the group loop the registration result decides the one status that
' the file copy to _analysisCode, the printed order and the _results entry all use. The
' contact-person and project-reference objects are created once and refilled for every group, and
' _results is rebuilt from index 1 on each run.
Imports System.IO
Imports System.Threading
Imports DalneRia.DetectWebserviceKoppeling
Imports MelleRia
Imports Localization
Imports Utilities

Partial Public Class frmLabOpdrachtDetect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs synchronously on the UI thread. Apart from the DoEvents calls and the two half-second
    ''' sleeps nothing yields, so the window does not respond while requests are registered and
    ''' files are written.
    ''' </summary>
    Private Sub SubmitLabOpdrachten(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        ' Shared by the request-file write and the companion-file write. Each write opens its own
        ' stream into this variable and closes it before the next write.
        Dim bestandsstream1_Renamed As FileStream
        ' Reused across groups. ReDim Preserve allocates a new array each time it runs, so the
        ' array a previous request received is not changed by later groups.
        Dim LuchtMonstersArray() As Luchtmonster
        Dim MateriaalMonstersArray() As Materiaalmonster
        Dim mndnr As Integer
        Dim ILTIS As InzienLabOpdracht
        Dim schrijver As StreamWriter
        Dim Methode As AnalyseMethode

        ' Created once before the group loop and refilled from the same text boxes for every
        ' group, so every request of one run points to these two objects.
        Dim AdministratiefContactPersoon As Contactpersoon = New Contactpersoon
        Dim TechnischContactpersoon As Contactpersoon = New Contactpersoon
        Dim DatumMontername As Date
        Dim IDOpdracht As Guid
        Dim Bemonsterd As Integer
        Dim AantalLabsMetOpdracht As Integer
        Dim i As Integer
        ' One instance shared by all requests of the run. Its fields are set again, to the same
        ' values, at the start of each group.
        Dim ProjectReferentie As ProjectReferentie = New ProjectReferentie

        DatumMontername = Nothing
        WriteLogEntry(ModuleLoader.GetStringById(29230))
        ' Disables the form so that no second click or edit can happen during the run. Every Exit
        ' Sub below first sets Enabled back to True, and DoEvents lets the change take effect
        ' before the long synchronous work starts.
        Enabled = False
        System.Windows.Forms.Application.DoEvents()

        ' Nothing can be submitted without the lab info file. This check comes before all
        ' validation, so the user learns of it before seeing any field errors.
        If Not File.Exists(_labInfoFile) Then
            MsgBox(_textProvider.TEKST(81, FileTransferHelpers.Entries, ModuleLoader.GetStringById(29318)), MsgBoxStyle.Information, _SoftwareNaam)
            Enabled = True
            System.Windows.Forms.Application.DoEvents()
            Exit Sub
        End If
        WriteLogEntry(ModuleLoader.GetStringById(29324))
        ' eerste tabblad valideren
        If Not ValideerAlgemeneTabblad(ModuleLoader.GetStringById(29364)) Then
            Enabled = True
            System.Windows.Forms.Application.DoEvents()
            Exit Sub
        End If
        ' Opslaan contactpersonen
        SaveContactpersonenIniBestand()
        ' Focus verandering programmatisch forceren
        GetMainTabs().Focus()
        ' 2e tabblad valideren
        Dim validateclean As Boolean = True
        ' The loops below run i from 1 to Count - 1 and read row i - 1, so the last grid row is
        ' never read. At least two rows are therefore needed to have one row that is processed.
        If GetResultsGrid().Rows.Count < 2 Then validateclean = False
        If Not validateclean Then
            MsgBox(_textProvider.TEKST(82, FileTransferHelpers.Entries, ModuleLoader.GetStringById(29390)), MsgBoxStyle.Information, _SoftwareNaam)
            Enabled = True
            System.Windows.Forms.Application.DoEvents()
            Exit Sub
        End If

        ' controleer de monsternamen
        Dim Monstername As String
        ' Per-row checks that stop at the first failure: a required cell, the location cell, the
        ' volume when the location equals one specific value, and duplicates against later rows.
        ' Loop index i refers to grid row i - 1.
        For i = 1 To GetResultsGrid().Rows.Count - 1
            ' controleer monsternaam leegwaarden
            Monstername = GetResultsGrid().Rows(i - 1).Cells(ModuleLoader.GetStringById(29396)).Value
            ' Comparing with "" also catches a cell whose Value is Nothing, because VB string
            ' comparison treats Nothing as an empty string.
            If Monstername = "" Then
                MsgBox(_textProvider.TEKST(83, FileTransferHelpers.Entries, ModuleLoader.GetStringById(29422)), MsgBoxStyle.Information, _SoftwareNaam)
                Enabled = True
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If
            ' controleer lokatie leegwaarden
            Monstername = GetResultsGrid().Rows(i - 1).Cells(ModuleLoader.GetStringById(29428)).Value
            If Monstername = "" Then
                MsgBox(_textProvider.TEKST(84, FileTransferHelpers.Entries, ModuleLoader.GetStringById(29458)), MsgBoxStyle.Information, _SoftwareNaam)
                Enabled = True
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If
            ' At this point Monstername holds the location. Only rows whose location matches this
            ' value, ignoring case, need a volume in the fourth text column.
            If Monstername.ToLower = ModuleLoader.GetStringById(29464).ToLower Then
                Monstername = GetResultsGrid().Rows(i - 1).Cells(GetTextBoxColumn4().Index).Value
                If Monstername = "" Then
                    MsgBox(_textProvider.TEKST(85, FileTransferHelpers.Entries, ModuleLoader.GetStringById(29494)), MsgBoxStyle.Information, _SoftwareNaam)
                    Enabled = True
                    System.Windows.Forms.Application.DoEvents()
                    Exit Sub
                End If
                ' -1 marks a value that CInt could not convert. The empty catch lets a failed
                ' conversion fall through to the message below, and a cell holding -1 itself is
                ' rejected the same way.
                Bemonsterd = -1
                Try
                    Bemonsterd = CInt(Monstername)
                Catch ex As Exception

                End Try
                If Bemonsterd = -1 Then
                    MsgBox(_textProvider.TEKST(86, FileTransferHelpers.Entries, ModuleLoader.GetStringById(29500)), MsgBoxStyle.Information, _SoftwareNaam)
                    Enabled = True
                    System.Windows.Forms.Application.DoEvents()
                    Exit Sub
                End If
                ' The volume must lie between 75 and 6480 inclusive. For example, 75 and 6480
                ' pass, while 74 and 6481 show the range message.
                If Not (Bemonsterd >= 75 And Bemonsterd <= 6480) Then
                    MsgBox(_textProvider.TEKST(86, FileTransferHelpers.Entries, ModuleLoader.GetStringById(29506)), MsgBoxStyle.Information, _SoftwareNaam)
                    Enabled = True
                    System.Windows.Forms.Application.DoEvents()
                    Exit Sub
                End If
            End If
            Monstername = GetResultsGrid().Rows(i - 1).Cells(ModuleLoader.GetStringById(29512)).Value
            ' The inner loop compares this row only with the rows after it, so each pair of rows
            ' is checked once. For n processed rows that is n(n-1)/2 comparisons, for example 10
            ' comparisons for 5 rows.
            If i < GetResultsGrid().Rows.Count - 1 Then
                For j As Integer = i + 1 To GetResultsGrid().Rows.Count - 1
                    Dim Monstername2 As String = GetResultsGrid().Rows(j - 1).Cells(ModuleLoader.GetStringById(29538)).Value
                    If Monstername.ToLower = Monstername2.ToLower Then
                        ' A row counts as a duplicate only when both pairs of cells match,
                        ' ignoring case; a match in the first pair alone is allowed.
                        If GetResultsGrid().Rows(i - 1).Cells(ModuleLoader.GetStringById(29564)).Value.ToString.ToLower = GetResultsGrid().Rows(j - 1).Cells(ModuleLoader.GetStringById(29594)).Value.ToString.ToLower Then
                            MsgBox(_textProvider.TEKST(87, FileTransferHelpers.Entries, ModuleLoader.GetStringById(29624)), MsgBoxStyle.Information, _SoftwareNaam)
                            Enabled = True
                            System.Windows.Forms.Application.DoEvents()
                            Exit Sub
                        End If
                    End If
                Next
            End If
        Next
        ' The progress window opens only after all validation has passed, so none of the early
        ' exits above has a window to close.
        Dim VoortgangScherm As Voortgang = New Voortgang
        With VoortgangScherm
            ' Both labels are set before Show, so the window appears with the start text and an
            ' empty second line.
            .GetInformationLabel().Text = _textProvider.TEKST(88, FileTransferHelpers.Entries, ModuleLoader.GetStringById(29630))
            .GetInformationLabel2().Text = ""
            .BringToFront()
            .Show()
        End With
        FileTransferHelpers.ShowProgress(_textProvider.TEKST(89, FileTransferHelpers.Entries, ModuleLoader.GetStringById(29636)), VoortgangScherm)
        ' Blocks the UI thread for 500 ms, so the progress text stays visible at least that long
        ' before the work starts.
        Thread.Sleep(500)
        WriteLogEntry(ModuleLoader.GetStringById(29642))

        ' Name and address are read once for the active lab. The first argument joins a fixed
        ' string with _activeLaboIndex, so each lab index has its own entry, and a missing value
        ' yields an empty string. Both values are sent with every group's registration.
        Dim Naam As String = _pendingSettings.ReadValue(ModuleLoader.GetStringById(29692) & _activeLaboIndex.ToString, ModuleLoader.GetStringById(29720), "")
        Dim EmailAdres As String = _pendingSettings.ReadValue(ModuleLoader.GetStringById(29738) & _activeLaboIndex.ToString, ModuleLoader.GetStringById(29766), "")
        Dim Klant As String = EmailAdres
        Dim OrigineelMail As String = Klant
        ' If decrypting gives a specific value, the untouched address is used instead.
        FileTransferHelpers.InitializeKeys(ModuleLoader.GetStringById(29792))
        Klant = Trim(FileTransferHelpers.DecryptString(Klant))
        If Klant = ModuleLoader.GetStringById(29854) Then Klant = OrigineelMail
        EmailAdres = Klant
        WriteLogEntry(ModuleLoader.GetStringById(29868))

        ' Benodigde velden verzamelen
        AantalLabsMetOpdracht = 0                                    ' aantal labs bepalen
        ' labLijst is 1-based. Element 0 stays unused, and AantalLabsMetOpdracht is both the count
        ' and the index of the last entry.
        Dim labLijst(AantalLabsMetOpdracht) As String

        ' Collects the distinct values of one grid column, compared trimmed and ignoring case, and
        ' keeps the spelling of the first occurrence. Example: the values "X", "x " and "Y" give
        ' labLijst(1) = "X", labLijst(2) = "Y" and a count of 2.
        For i = 1 To GetResultsGrid().Rows.Count - 1
            Monstername = GetResultsGrid().Rows(i - 1).Cells(ModuleLoader.GetStringById(29910)).Value
            Dim GevBest As Boolean = True
            If AantalLabsMetOpdracht > 0 Then
                For j As Integer = 1 To AantalLabsMetOpdracht
                    If labLijst(j).ToLower.Trim = Monstername.ToLower.Trim Then
                        GevBest = False
                    End If
                Next
            End If
            If GevBest Then
                AantalLabsMetOpdracht = AantalLabsMetOpdracht + 1
                ReDim Preserve labLijst(AantalLabsMetOpdracht)
                labLijst(AantalLabsMetOpdracht) = Monstername
            End If
        Next
        ' _results is reset on every run. As with labLijst, slot 0 is left empty and entries start
        ' at index 1, one per group processed.
        _monsterCount = 0
        ReDim _results(_monsterCount)

        WriteLogEntry(ModuleLoader.GetStringById(29940) & AantalLabsMetOpdracht.ToString)
        ' One request per distinct group, in the order the groups first appear in the grid.
        For i = 1 To AantalLabsMetOpdracht
            ' A fresh Guid per group identifies the request in the registration, in the request
            ' file name and in _results.
            IDOpdracht = Guid.NewGuid
            WriteLogEntry(ModuleLoader.GetStringById(30028) & IDOpdracht.ToString)
            With ProjectReferentie
                ' Fills the shared reference with _projectAddress and _contactEmail. Both values
                ' are written unchanged into every request of the run.
                .Adres = _projectAddress
                .Plaats = _contactEmail
            End With
            ' administratief contactpersoon
            With AdministratiefContactPersoon
                ' Initials and infixes are assigned only when their box has text, so for an empty
                ' box the property keeps whatever it held before. Surname, e-mail and phone are
                ' assigned every time. Each value passes through CheckLength with the limit shown
                ' (20, 50 or 100).
                If GetTextBox2().Text.Trim <> "" Then .Voorletters = CheckLength(GetTextBox2().Text.Trim, 20)
                If GetAdmTussenvoegselsTextBox().Text.Trim <> "" Then .Tussenvoegsels = CheckLength(GetAdmTussenvoegselsTextBox().Text.Trim, 20)
                .Achternaam = CheckLength(GetInputTextBox().Text.Trim, 50)
                .EmailAdres = CheckLength(GetPathTextBox().Text.Trim, 100)
                .Telefoonnummer = CheckLength(GetLogTextBox().Text.Trim, 50)
            End With
            ' technisch contactpersoon
            With TechnischContactpersoon
                If GetTextBox4().Text.Trim <> "" Then .Voorletters = CheckLength(GetTextBox4().Text.Trim, 20)
                If GetTextBox3().Text.Trim <> "" Then .Tussenvoegsels = CheckLength(GetTextBox3().Text.Trim, 20)
                .Achternaam = CheckLength(GetTextBox7().Text.Trim, 50)
                .EmailAdres = CheckLength(GetTechEmailTextBox().Text.Trim, 100)
                .Telefoonnummer = CheckLength(GetTextBox5().Text.Trim, 50)
            End With
            ' The group value picks the analysis method by comparing it, ignoring case, with three
            ' fixed strings. Any other value falls back to NEN5896Materiaal.
            If labLijst(i).ToLower = ModuleLoader.GetStringById(30042).ToLower Then
                Methode = AnalyseMethode.ISO14966Lucht
            ElseIf labLijst(i).ToLower = ModuleLoader.GetStringById(30072).ToLower Then
                Methode = AnalyseMethode.ISO14966Kleef
            ElseIf labLijst(i).ToLower = ModuleLoader.GetStringById(30102).ToLower Then
                Methode = AnalyseMethode.ISO14966Materiaal
            Else
                Methode = AnalyseMethode.NEN5896Materiaal
            End If
            Bemonsterd = -1
            Dim SpiegelEnActief As Boolean = False
            ' Active sampling is reported only for the air method and only when RadioButton1 is
            ' checked. For every other method the request carries False.
            If Methode = AnalyseMethode.ISO14966Lucht Then
                If GetRadioButton1().Checked Then SpiegelEnActief = True
            End If
            Dim gebouw As String = ModuleLoader.GetStringById(30140)
            Dim Verdieping As String = ModuleLoader.GetStringById(30146)
            Dim VarPC As String = ""
            Dim Monsternemer As String = ModuleLoader.GetStringById(30152)
            Dim Bemonsteringsdatum As String = ""
            Dim VarNZA As String = ""
            Dim VarCode As String = ""
            Dim VarDatum As String = ""
            Dim TypeMeting As String = ""
            Dim Eenheid As String = ""
            Dim Object_Renamed As String = ModuleLoader.GetStringById(30158)
            Dim Toepassing As String = ""
            Dim Opmerking As String = ""
            Dim AantalMonsters As Integer = 0
            ' MonsterLijst starts with a fixed string and collects each sample number once. It
            ' later feeds the companion file, _results.Monsters and _results.MonstersRuw.
            Dim MonsterLijst As String = ModuleLoader.GetStringById(30164)
            ' For the air method, rows are selected by a cell equal to one fixed value rather than
            ' by the group name. Each matching row adds one Luchtmonster.
            If Methode = AnalyseMethode.ISO14966Lucht Then
                For j As Integer = 1 To GetResultsGrid().Rows.Count - 1
                    Monstername = GetResultsGrid().Rows(j - 1).Cells(ModuleLoader.GetStringById(30170)).Value
                    If Monstername.ToLower = ModuleLoader.GetStringById(30200).ToLower Then
                        AantalMonsters = AantalMonsters + 1
                        ' AantalMonsters restarts at 0 for each group, so the group's first ReDim
                        ' Preserve cuts the array to one element, which is replaced at once. The
                        ' array therefore holds exactly this group's samples.
                        ReDim Preserve LuchtMonstersArray(AantalMonsters - 1)
                        LuchtMonstersArray(AantalMonsters - 1) = New Luchtmonster
                        With LuchtMonstersArray(AantalMonsters - 1)
                            Monstername = GetResultsGrid().Rows(j - 1).Cells(ModuleLoader.GetStringById(30230)).Value
                            .Monsternummer = CheckLength(Monstername, 20)
                            ' A sample number is appended only when the list does not already
                            ' contain it, lowercased and wrapped in the two lookup strings. The
                            ' list is lowercased for the test too, so numbers that differ only in
                            ' case count as the same.
                            If MonsterLijst.ToLower.IndexOf(ModuleLoader.GetStringById(30256) & Monstername.ToLower & ModuleLoader.GetStringById(30262)) = -1 Then
                                MonsterLijst = MonsterLijst & Monstername & ModuleLoader.GetStringById(30268)
                            End If
                            ' Called once per sample row with the same variables. Any values it
                            ' leaves in them are the ones that the later date parse, the
                            ' Monsternemer check and the Toepassing fallback see.
                            GetExtraInformatie(Monstername, mndnr, gebouw, Verdieping, Monsternemer, Object_Renamed, VarPC, Bemonsteringsdatum, VarNZA, VarCode, VarDatum, TypeMeting, Eenheid, Toepassing, Opmerking)
                            Monstername = GetResultsGrid().Rows(j - 1).Cells(GetTextBoxColumn2().Index).Value
                            .Locatie = CheckLength(Monstername, 100)
                            Monstername = GetResultsGrid().Rows(j - 1).Cells(GetTextBoxColumn4().Index).Value
                            Try
                                ' If CInt cannot convert the text, BemonsterdVolume stays unset.
                                ' Rows with the special location have already passed the range
                                ' check above.
                                .BemonsterdVolume = CInt(Monstername)
                            Catch ex As Exception

                            End Try
                        End With
                    End If
                Next
            Else
                For j As Integer = 1 To GetResultsGrid().Rows.Count - 1
                    Monstername = GetResultsGrid().Rows(j - 1).Cells(ModuleLoader.GetStringById(30274)).Value
                    ' A material sample belongs to the group when its group cell matches
                    ' labLijst(i), trimmed and ignoring case; this is the same rule that built
                    ' labLijst.
                    If Monstername.ToLower.Trim = labLijst(i).ToLower.Trim Then
                        AantalMonsters = AantalMonsters + 1
                        ReDim Preserve MateriaalMonstersArray(AantalMonsters - 1)
                        MateriaalMonstersArray(AantalMonsters - 1) = New Materiaalmonster
                        With MateriaalMonstersArray(AantalMonsters - 1)
                            Monstername = GetResultsGrid().Rows(j - 1).Cells(ModuleLoader.GetStringById(30304)).Value
                            .Monsternummer = CheckLength(Monstername, 20)
                            If MonsterLijst.ToLower.IndexOf(ModuleLoader.GetStringById(30330) & Monstername.ToLower & ModuleLoader.GetStringById(30336)) = -1 Then
                                MonsterLijst = MonsterLijst & Monstername & ModuleLoader.GetStringById(30342)
                            End If
                            GetExtraInformatie(Monstername, mndnr, gebouw, Verdieping, Monsternemer, Object_Renamed, VarPC, Bemonsteringsdatum, VarNZA, VarCode, VarDatum, TypeMeting, Eenheid, Toepassing, Opmerking)
                            Monstername = GetResultsGrid().Rows(j - 1).Cells(GetTextBoxColumn1().Index).Value
                            .Locatie = CheckLength(Monstername, 100)
                            Toepassing = GetResultsGrid().Rows(j - 1).Cells(GetTextBoxColumn2().Index).Value
                            ' Toepassing falls back in order: first the grid cell, then VarPC,
                            ' then a localized default text. Example: an empty cell with VarPC "X"
                            ' gives "X".
                            If Toepassing = "" And VarPC <> "" Then Toepassing = VarPC
                            If Toepassing = "" Then Toepassing = _textProvider.TEKST(90, FileTransferHelpers.Entries, ModuleLoader.GetStringById(30348))
                            .Toepassing = CheckLength(Toepassing, 100)
                        End With
                    End If
                Next
            End If

            ' DatumMontername is declared outside the group loop, so DatumGeldig records whether
            ' this group's date text parsed. Without a parsed date the request carries no date.
            Dim DatumGeldig As Boolean = False
            Try
                DatumMontername = CDate(Bemonsteringsdatum)
                DatumGeldig = True
            Catch ex As Exception

            End Try

            ' The remark text is read once per group from GetSearchTextBox and is the same for
            ' every group.
            Dim OpmerkingTekst As String = GetSearchTextBox().Text
            ' OPDRACHT OBJECT OPBOUWEN
            WriteLogEntry(ModuleLoader.GetStringById(30354))
            Dim request As AnalyseAanvraagRequest = New AnalyseAanvraagRequest
            With request
                .AanvraagId = IDOpdracht
                ' The project code passes through CheckLength with a limit of 120.
                .ProjectCode = CheckLength(_projectCode, 120)
                .ProjectReferentie = ProjectReferentie
                .ActiefGemeten = SpiegelEnActief
                .AdministratiefContactpersoon = AdministratiefContactPersoon
                .TechnischContactpersoon = TechnischContactpersoon
                .AnalyseMethode = Methode
                ' Only one of the two arrays is attached, chosen by the same method test that
                ' filled it.
                If Methode = AnalyseMethode.ISO14966Lucht Then
                    .Monsters = LuchtMonstersArray
                Else
                    .Monsters = MateriaalMonstersArray
                End If
                ' Only a date parsed for this group is set on the request.
                If DatumGeldig Then .DatumMonstername = DatumMontername
                ' The sampler is sent only when it is non-empty and differs from one fixed value;
                ' it then passes through CleanFileName and a limit of 50. If the property is still
                ' Nothing when the file is written, an empty line is written for it.
                If Monsternemer <> "" And Monsternemer <> ModuleLoader.GetStringById(30420) Then .Monsternemer = CheckLength(FileTransferHelpers.CleanFileName(Monsternemer), 50)
                If OpmerkingTekst <> "" Then
                    .Opmerkingen = OpmerkingTekst
                End If
            End With
            WriteLogEntry(ModuleLoader.GetStringById(30426))
            ' A new CommunicatieDetect is made for each group. RegistreerAanvraagDetect returns a
            ' result string, which is logged and then decides the file status.
            Dim IL As New CommunicatieDetect
            IL.Activation = ModuleLoader.GetStringById(30498)
            IL.DatadumpFile = _DatadumpFile
            Dim Resultaat As String = IL.RegistreerAanvraagDetect(Naam, EmailAdres, _exportPath, request)
            WriteLogEntry(ModuleLoader.GetStringById(30550) & Resultaat)
            Dim opdrachtBestandsStatus As String = ""
            ' Four outcomes are possible. Three exact result values give _packageCode, a result
            ' that starts with a fixed prefix aborts the run, and anything else gives _roomCode.
            If Resultaat = ModuleLoader.GetStringById(30574) Then
                opdrachtBestandsStatus = _packageCode
            ElseIf Resultaat.StartsWith(ModuleLoader.GetStringById(30580)) Then
                ' melding laten zien
                VoortgangScherm.Close()
                VoortgangScherm.Dispose()
                VoortgangScherm = Nothing
                MsgBox(_textProvider.TEKST(91, FileTransferHelpers.Entries, ModuleLoader.GetStringById(30588)) & ModuleLoader.GetStringById(30594) & Resultaat.Substring(2), MsgBoxStyle.Information, _SoftwareNaam)
                Enabled = True
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            ElseIf Resultaat = ModuleLoader.GetStringById(30600) Then
                opdrachtBestandsStatus = _packageCode
            ElseIf Resultaat = ModuleLoader.GetStringById(30606) Then
                opdrachtBestandsStatus = _packageCode
            Else
                opdrachtBestandsStatus = _roomCode
            End If
            WriteLogEntry(ModuleLoader.GetStringById(30612))
            ' The name joins a fixed prefix, _projectCode, a separator, the request Guid and a
            ' fixed suffix, so each group gets its own file within _projectDirectory.
            Dim Opdrachtbestand As String = ModuleLoader.GetStringById(30640) & _projectCode & ModuleLoader.GetStringById(30648) & IDOpdracht.ToString & ModuleLoader.GetStringById(30654)
            WriteLogEntry(ModuleLoader.GetStringById(30680) & _projectDirectory & Opdrachtbestand)
            Try
                ' An existing file with the same name is removed first because the file is then
                ' opened with FileMode.CreateNew, which fails if the file exists. A failed delete
                ' is ignored and shows up as a failed open.
                If File.Exists(_projectDirectory & Opdrachtbestand) Then
                    File.Delete(_projectDirectory & Opdrachtbestand)
                End If
            Catch ex As Exception

            End Try
            ' Ftest records whether the request file was opened and completely written. When it is
            ' False, the copy to _analysisCode is skipped.
            Dim Ftest As Boolean
            Ftest = True
            Try
                bestandsstream1_Renamed = New FileStream(_projectDirectory & Opdrachtbestand, FileMode.CreateNew)
                schrijver = New StreamWriter(bestandsstream1_Renamed, System.Text.Encoding.Default)
            Catch ex As Exception
                Ftest = False
            End Try
            If Ftest = True Then
                Try
                    ' The file has a fixed line layout: 1 request id, 2 project code, 3 address, 4
                    ' place, 5 active flag, 6-10 administrative contact, 11-15 technical contact,
                    ' 16 date, 17 sampler, 18 remarks, 19-28 empty, 29 method, 30 sample count,
                    ' then ten lines per sample. Two samples give 30 + 20 = 50 lines. Adding or
                    ' removing a line shifts every later field.
                    With request
                        schrijver.WriteLine(.AanvraagId.ToString)
                        ' Each text field has one fixed string replaced before writing. The same
                        ' kind of replacement is applied to every free-text field below.
                        schrijver.WriteLine(.ProjectCode.ToString.Replace(ModuleLoader.GetStringById(30694), ModuleLoader.GetStringById(30702)))
                        schrijver.WriteLine(.ProjectReferentie.Adres.ToString.Replace(ModuleLoader.GetStringById(30710), ModuleLoader.GetStringById(30718)))
                        schrijver.WriteLine(.ProjectReferentie.Plaats.ToString.Replace(ModuleLoader.GetStringById(30726), ModuleLoader.GetStringById(30734)))
                        If .ActiefGemeten Then
                            schrijver.WriteLine(ModuleLoader.GetStringById(30742))
                        Else
                            schrijver.WriteLine(ModuleLoader.GetStringById(30748))
                        End If
                        ' Missing contact parts are set to empty strings on the request's contact
                        ' object, which is also the shared one, so that ToString can be called;
                        ' the written line is then empty.
                        If IsNothing(.AdministratiefContactpersoon.Voorletters) Then .AdministratiefContactpersoon.Voorletters = ""
                        schrijver.WriteLine(.AdministratiefContactpersoon.Voorletters.ToString.Replace(ModuleLoader.GetStringById(30754), ModuleLoader.GetStringById(30762)))
                        If IsNothing(.AdministratiefContactpersoon.Tussenvoegsels) Then .AdministratiefContactpersoon.Tussenvoegsels = ""
                        schrijver.WriteLine(.AdministratiefContactpersoon.Tussenvoegsels.ToString.Replace(ModuleLoader.GetStringById(30770), ModuleLoader.GetStringById(30778)))
                        If IsNothing(.AdministratiefContactpersoon.Achternaam) Then .AdministratiefContactpersoon.Achternaam = ""
                        schrijver.WriteLine(.AdministratiefContactpersoon.Achternaam.ToString.Replace(ModuleLoader.GetStringById(30786), ModuleLoader.GetStringById(30794)))
                        If IsNothing(.AdministratiefContactpersoon.EmailAdres) Then .AdministratiefContactpersoon.EmailAdres = ""
                        schrijver.WriteLine(.AdministratiefContactpersoon.EmailAdres.ToString.Replace(ModuleLoader.GetStringById(30802), ModuleLoader.GetStringById(30810)))
                        If IsNothing(.AdministratiefContactpersoon.Telefoonnummer) Then .AdministratiefContactpersoon.Telefoonnummer = ""
                        schrijver.WriteLine(.AdministratiefContactpersoon.Telefoonnummer.ToString.Replace(ModuleLoader.GetStringById(30818), ModuleLoader.GetStringById(30826)))
                        If IsNothing(.TechnischContactpersoon.Voorletters) Then .TechnischContactpersoon.Voorletters = ""
                        schrijver.WriteLine(.TechnischContactpersoon.Voorletters.ToString.Replace(ModuleLoader.GetStringById(30834), ModuleLoader.GetStringById(30842)))
                        If IsNothing(.TechnischContactpersoon.Tussenvoegsels) Then .TechnischContactpersoon.Tussenvoegsels = ""
                        schrijver.WriteLine(.TechnischContactpersoon.Tussenvoegsels.ToString.Replace(ModuleLoader.GetStringById(30850), ModuleLoader.GetStringById(30858)))
                        If IsNothing(.TechnischContactpersoon.Achternaam) Then .TechnischContactpersoon.Achternaam = ""
                        schrijver.WriteLine(.TechnischContactpersoon.Achternaam.ToString.Replace(ModuleLoader.GetStringById(30866), ModuleLoader.GetStringById(30874)))
                        If IsNothing(.TechnischContactpersoon.EmailAdres) Then .TechnischContactpersoon.EmailAdres = ""
                        schrijver.WriteLine(.TechnischContactpersoon.EmailAdres.ToString.Replace(ModuleLoader.GetStringById(30882), ModuleLoader.GetStringById(30890)))
                        If IsNothing(.TechnischContactpersoon.Telefoonnummer) Then .TechnischContactpersoon.Telefoonnummer = ""
                        schrijver.WriteLine(.TechnischContactpersoon.Telefoonnummer.ToString.Replace(ModuleLoader.GetStringById(30898), ModuleLoader.GetStringById(30906)))
                        If IsNothing(.DatumMonstername) Then .DatumMonstername = Now
                        Monstername = ""
                        Try
                            ' The date is formatted with a fixed pattern. If formatting throws, an
                            ' empty line is written in its place.
                            Monstername = Format(.DatumMonstername, ModuleLoader.GetStringById(30914))
                        Catch ex As Exception

                        End Try
                        schrijver.WriteLine(Monstername)
                        If IsNothing(.Monsternemer) Then .Monsternemer = ""
                        schrijver.WriteLine(.Monsternemer.ToString.Replace(ModuleLoader.GetStringById(30938), ModuleLoader.GetStringById(30946)))
                        If IsNothing(.Opmerkingen) Then .Opmerkingen = ""
                        schrijver.WriteLine(.Opmerkingen.ToString.Replace(ModuleLoader.GetStringById(30954), ModuleLoader.GetStringById(30962)))
                        schrijver.WriteLine("")
                        schrijver.WriteLine("")
                        schrijver.WriteLine("")
                        schrijver.WriteLine("")
                        schrijver.WriteLine("")
                        schrijver.WriteLine("")
                        schrijver.WriteLine("")
                        schrijver.WriteLine("")
                        schrijver.WriteLine("")
                        schrijver.WriteLine("")
                        ' The method is written by its enum name. The count tells how many
                        ' ten-line sample blocks follow.
                        schrijver.WriteLine(.AnalyseMethode.ToString)
                        schrijver.WriteLine(.Monsters.Count.ToString)
                        If .AnalyseMethode = AnalyseMethode.ISO14966Lucht Then
                            ' Each air sample takes three lines (location, number and volume),
                            ' followed by seven empty lines.
                            For Each monster1 As Luchtmonster In .Monsters
                                schrijver.WriteLine(monster1.Locatie.ToString.Replace(ModuleLoader.GetStringById(30970), ModuleLoader.GetStringById(30978)))
                                schrijver.WriteLine(monster1.Monsternummer.ToString.Replace(ModuleLoader.GetStringById(30986), ModuleLoader.GetStringById(30994)))
                                schrijver.WriteLine(monster1.BemonsterdVolume.ToString)
                                schrijver.WriteLine("")
                                schrijver.WriteLine("")
                                schrijver.WriteLine("")
                                schrijver.WriteLine("")
                                schrijver.WriteLine("")
                                schrijver.WriteLine("")
                                schrijver.WriteLine("")
                            Next
                        Else
                            ' Material samples use the same ten-line block, with Toepassing in
                            ' place of the volume.
                            For Each monster1 As Materiaalmonster In .Monsters
                                schrijver.WriteLine(monster1.Locatie.ToString.Replace(ModuleLoader.GetStringById(31002), ModuleLoader.GetStringById(31010)))
                                schrijver.WriteLine(monster1.Monsternummer.ToString.Replace(ModuleLoader.GetStringById(31018), ModuleLoader.GetStringById(31026)))
                                schrijver.WriteLine(monster1.Toepassing.ToString)
                                schrijver.WriteLine("")
                                schrijver.WriteLine("")
                                schrijver.WriteLine("")
                                schrijver.WriteLine("")
                                schrijver.WriteLine("")
                                schrijver.WriteLine("")
                                schrijver.WriteLine("")
                            Next
                        End If

                    End With
                    ' The writer is closed before the stream. On failure only the stream is closed
                    ' and Ftest becomes False, so a partly written file stays in _projectDirectory
                    ' but is not copied.
                    schrijver.Close()
                    bestandsstream1_Renamed.Close()
                Catch ex As Exception
                    Ftest = False
                    Try
                        bestandsstream1_Renamed.Close()
                    Catch exClose As Exception
                    End Try
                End Try
            End If

            Dim Monsters As String = MonsterLijst
            ' MonstersRuw is taken from the list before CleanFileName. One leading character and
            ' one trailing character are dropped when the list starts or ends with the given
            ' strings, and one string is then replaced by another.
            If Monsters.StartsWith(ModuleLoader.GetStringById(31034)) Then Monsters = Monsters.Substring(1)
            If Monsters.EndsWith(ModuleLoader.GetStringById(31040)) Then Monsters = Monsters.Substring(0, Monsters.Length - 1)
            Monsters = Monsters.Replace(ModuleLoader.GetStringById(31046), ModuleLoader.GetStringById(31052))
            ' Only MonsterLijst passes through CleanFileName; Monsters keeps the raw form.
            MonsterLijst = FileTransferHelpers.CleanFileName(MonsterLijst)
            ' Only package status copies a fully written request file to _analysisCode and, once
            ' copied, writes a companion file there.
            If opdrachtBestandsStatus = _packageCode Then
                ' Gekopieerd stays False when the request file was not fully written or the copy
                ' failed, and in that case no companion file is created.
                Dim Gekopieerd As Boolean = False
                Try
                    If Ftest Then
                        ' The copy overwrites any existing file of the same name in _analysisCode.
                        File.Copy(_projectDirectory & Opdrachtbestand, _analysisCode & Opdrachtbestand, True)
                        Gekopieerd = True
                    End If
                Catch ex As Exception

                End Try
                ' The companion name replaces the last four characters of the request file name
                ' with a fixed suffix.
                Monstername = Opdrachtbestand.Substring(0, Opdrachtbestand.Length - 4) & ModuleLoader.GetStringById(31058)
                Try
                    ' A leftover companion file is deleted first because the new one is opened
                    ' with FileMode.CreateNew.
                    If File.Exists(_analysisCode & Monstername) Then
                        File.Delete(_analysisCode & Monstername)
                    End If
                Catch ex As Exception

                End Try
                Ftest = Gekopieerd
                Try
                    If Ftest Then
                        bestandsstream1_Renamed = New FileStream(_analysisCode & Monstername, FileMode.CreateNew)
                        schrijver = New StreamWriter(bestandsstream1_Renamed, System.Text.Encoding.Default)
                    End If
                Catch ex As Exception
                    Ftest = False
                End Try
                If Ftest = True Then
                    ' Companion layout: project code, display text, project directory, lab index,
                    ' lab label, an empty line, sender name, sender address, a fixed text, the
                    ' current time, the sample list, the request id and a closing empty line.
                    schrijver.WriteLine(_projectCode)
                    schrijver.WriteLine(_displayText)
                    schrijver.WriteLine(_projectDirectory)
                    schrijver.WriteLine(_activeLaboIndex.ToString)
                    schrijver.WriteLine(GetLabel14().Text.ToString)
                    schrijver.WriteLine("")
                    schrijver.WriteLine(Naam)
                    schrijver.WriteLine(EmailAdres)
                    schrijver.WriteLine(ModuleLoader.GetStringById(31072))
                    schrijver.WriteLine(Format(Now, ModuleLoader.GetStringById(31078)))
                    schrijver.WriteLine(MonsterLijst)
                    schrijver.WriteLine(request.AanvraagId.ToString)

                    schrijver.WriteLine("")
                    schrijver.Close()
                    bestandsstream1_Renamed.Close()

                End If

            End If
            ' Datum is taken once here and shared by the printed order and the _results entry of
            ' this group.
            Dim Datum As String = Format(Now, ModuleLoader.GetStringById(31102))
            Dim tel As Integer = 0
            Dim ok As Boolean = True

            Try
                ' Printing is optional: if InzienLabOpdracht cannot be created, the group still
                ' gets its _results entry.
                ILTIS = New InzienLabOpdracht()
            Catch ex As Exception
                ok = False
            End Try
            If ok Then
                With ILTIS
                    ' The printed order points at the request file in _projectDirectory and
                    ' carries the same status and date as the _results entry.
                    .BestandsnaamOpdrachtbestand = _projectDirectory & Opdrachtbestand
                    .Status = opdrachtBestandsStatus
                    .DatumAanmaak = Datum
                    .Laboratorium = GetLabel14().Text.ToString
                    .Projnaam = _displayText
                    If ILTIS.PrintLabopdracht(ModuleLoader.GetStringById(31126), _centralConfigDirectory) = ModuleLoader.GetStringById(31140) Then
                    End If
                End With
                ILTIS.Dispose()
            End If

            ' Grows _results by one per group. The first group lands at index 1 because the reset
            ' left slot 0 empty.
            _monsterCount = _monsterCount + 1
            ReDim Preserve _results(_monsterCount)
            ' Result is set by comparing Resultaat with a single fixed value. Every other result
            ' that reaches this line gives the second text, since an aborting result has already
            ' left the method.
            If Resultaat = ModuleLoader.GetStringById(31148) Then
                _results(_monsterCount).Result = ModuleLoader.GetStringById(31154)
            Else
                _results(_monsterCount).Result = ModuleLoader.GetStringById(31172)
            End If
            _results(_monsterCount).Bestandsnaam = Opdrachtbestand
            _results(_monsterCount).BestandsLocatie = _projectDirectory
            _results(_monsterCount).Status = opdrachtBestandsStatus
            _results(_monsterCount).DatumOpdracht = Datum
            _results(_monsterCount).IDOpdracht = request.AanvraagId.ToString
            _results(_monsterCount).Monsters = MonsterLijst
            ' MonstersIndexen gets a fixed value here, and both communication-folder fields are
            ' left empty.
            _results(_monsterCount).MonstersIndexen = ModuleLoader.GetStringById(31180)
            _results(_monsterCount).Laboratorium = GetLabel14().Text.ToString
            _results(_monsterCount).MeldingCommMap = ""
            _results(_monsterCount).CommunicatiemapLaboratorium = ""
            _results(_monsterCount).MonstersRuw = Monsters
        Next
        ' Reached only when every group has been handled without an abort.
        FileTransferHelpers.ShowProgress(_textProvider.TEKST(92, FileTransferHelpers.Entries, ModuleLoader.GetStringById(31188)), VoortgangScherm)
        Thread.Sleep(500)
        VoortgangScherm.Close()
        VoortgangScherm.Dispose()
        VoortgangScherm = Nothing
        ' The form closes only after every group has been processed. When a submission stops the
        ' run, the form stays open and enabled. (Mono closes no disabled form.)
        Enabled = True
        Me.Close()
    End Sub

End Class

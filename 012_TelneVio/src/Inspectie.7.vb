' Handles the inspection form's source-field edits, project tab switching, closing and the save
' pipeline. Each source-field text change is stripped of '|' and '#', may recompute the displayed
' risk class from four combo boxes, and then calls SetControlsBronChange. Switching tabs on
' tabProjectgegevens selects the matching treeProject node so that tree and tabs stay in step.
' FormClosing handles the close according to the global gsVragenOpslaan code, asking the user or
' saving through ProjectValideerEnSlaOp, which first runs ProjectValideerEnSlaOpValideerVelden and
' then writes the project to the cloud database or to the ASB file before the file lock is
' released.
Imports System.IO

Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form

#Region "Declaraties"

#End Region

#Region "Events"
#Region "Flaggen voor het aanbrengen van wijzigingen (lbGewijzigd = True)"

    ''' <summary>
    ''' Shared TextChanged handler for all source (bron) and EC fields. The sender is first cast to
    ''' TextBox; for a ComboBox that cast throws, the exception is swallowed and bStringBewerkt
    ''' stays False, which sends the same stripping to the ComboBox branch below.
    ''' </summary>
    Private Sub BronGegevensChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBronBarcode.TextChanged, cmbBronVerdieping.TextChanged, txtMonsterRedenNietBemonsterd.TextChanged, txtBronHoeveelheidMateriaal.TextChanged, txtBronBouwjaar.TextChanged, cmbBronFunctie.TextChanged, cmbAanpakVervolg.TextChanged, txtBronDestructief.TextChanged, txtBronHoevNumAantal.TextChanged, txtBronHoevNumHoeveelheid.TextChanged, cmbBronHoevNumEenheid.TextChanged, txtBronBronnummer.TextChanged, cmbBronVerwijdermethode.TextChanged, cmbBronMeerVelsaviaVemoedRedenNee.TextChanged, cmbBronConditieOppervlakte.TextChanged, cmbBronOppervlakteStructuur.TextChanged, cmbBronSoortVelsavia.TextChanged, cmbBronTypeVelsavia.TextChanged, cmbBronBereikbaarheid.TextChanged, cmbBronBevestiging.TextChanged, cmbBronSaneringsurgentie.TextChanged, txtBronSaneringsurgentieToelichting.TextChanged, cmbBronInspecteerbaarReden.TextChanged, cmbBronHoofdgroep.TextChanged, cmbBronAspekt.TextChanged, txtBronNaam.TextChanged, txtBronOmschrijving.TextChanged, txtBronOpmerkingen.TextChanged, txtECBouwdeel3.TextChanged, txtECBouwdeel5.TextChanged, txtECBouwdeel4.TextChanged, txtECBouwdeel6.TextChanged, txtECBouwdeel7.TextChanged, txtECBouwdeel8.TextChanged, txtECBouwdeel9.TextChanged, txtECBouwdeel10.TextChanged, txtECBouwdeel11.TextChanged, txtECBouwdeel12.TextChanged, txtECBouwdeel2.TextChanged, txtECBouwdeel1.TextChanged, txtECOpname3.TextChanged, txtECOpname4.TextChanged, txtECOpname5.TextChanged, txtECOpname6.TextChanged, txtECOpname7.TextChanged, txtECOpname1.TextChanged, txtECOpname2.TextChanged, txtBronECRemediationExplanation.TextChanged, txtBronAfTeBakenenGebied.TextChanged, txtBronCodeOverzicht.TextChanged, cmbBronVerwijdermethode2.TextChanged, cmbBronRisicoKlasse.TextChanged, cmbBronRisicoKlasse2.TextChanged, cmbBronHoeveelheidMethode.TextChanged
        ' Set to True once either branch has handled the sender, so the ComboBox attempt is
        ' skipped for text boxes.
        Dim bStringBewerkt As Boolean = False
        Try
            Dim textBox1 As System.Windows.Forms.TextBox = Nothing
            textBox1 = CType(sender, System.Windows.Forms.TextBox)
            Dim lsTekst As String = textBox1.Text
            ' Any '|' or '#' is removed and the caret is moved to the end. Assigning Text raises
            ' TextChanged again, so this handler re-enters once with the cleaned text, finds
            ' nothing to strip, and runs the risk and SetControlsBronChange steps for the new
            ' value before the outer call continues. For example, typing "a|b" leaves "ab" with
            ' the caret after "b".
            If lsTekst.IndexOf("|") > -1 Or lsTekst.IndexOf("#") > -1 Then
                Try
                    lsTekst = lsTekst.Replace("|", "")
                    lsTekst = lsTekst.Replace("#", "")
                    textBox1.Text = lsTekst
                    textBox1.SelectionStart = textBox1.Text.Length
                Catch ex As Exception
                End Try
            End If
            bStringBewerkt = True
        Catch ex As Exception
        End Try
        If Not bStringBewerkt Then
            Try
                Dim ComboBox1 As System.Windows.Forms.ComboBox = Nothing
                ComboBox1 = CType(sender, System.Windows.Forms.ComboBox)
                Dim lsTekst As String = ComboBox1.Text
                ' Same stripping as the TextBox branch. A sender that is neither type fails both
                ' casts silently and still reaches the steps below.
                If lsTekst.IndexOf("|") > -1 Or lsTekst.IndexOf("#") > -1 Then
                    Try
                        lsTekst = lsTekst.Replace("|", "")
                        lsTekst = lsTekst.Replace("#", "")
                        ComboBox1.Text = lsTekst
                        ComboBox1.SelectionStart = ComboBox1.Text.Length
                    Catch ex As Exception
                    End Try
                End If
                bStringBewerkt = True
            Catch ex As Exception
            End Try
        End If

        '
        '   Bepaal en toon de Risicoklasse en Risico punten
        '
        If gbNietReageren = False Then
            ' The risk class is recomputed only when gbNietReageren is False, the BRL risk flag is
            ' "1" and the ShowHide ini shows the BronRisicobeoordelingBRL section. Changes made
            ' while gbNietReageren is set, such as during the focus move at the end of a tab
            ' switch, therefore do not trigger it.
            If gsFlagRisicobeoordelingBRL = "1" Then
                If IniFileShowHide.GetString("BronRisicobeoordelingBRL", "Show", "0") = "1" Then
                    ' True only for cmbBronTypeVelsavia, cmbBronSoortVelsavia,
                    ' cmbBronConditieOppervlakte or cmbBronOppervlakteStructuur, compared
                    ' case-insensitively; any other field change leaves the risk display as it is.
                    If Not (sender.name.ToString.ToLower <> "cmbBronTypeVelsavia".ToLower AndAlso sender.name.ToString.ToLower <> "cmbBronSoortVelsavia".ToLower AndAlso sender.name.ToString.ToLower <> "cmbBronConditieOppervlakte".ToLower) OrElse sender.name.ToString.ToLower = "cmbBronOppervlakteStructuur".ToLower Then
                        ' lsKleur and lbRisicoklasse1 start as black and False and are passed into
                        ' StelRisicoklasseIn. After the call they are read back as the label
                        ' colour and the bold switch.
                        Dim lbRisicoklasse1 As Boolean = False
                        Dim lsKleur As Color = System.Drawing.Color.Black
                        Dim lsVelsaviaTypeFile As String
                        ' Default file names for the four lookup tables. Each one is replaced
                        ' below by the selected investigation plan's file name only when that file
                        ' exists.
                        Dim lsSoortVelsaviaFile As String = "SoortVelsavia.dat"
                        Dim lsTypeVelsaviaFile As String = "TypeVelsavia.DAT"
                        Dim lsOppervlakteStructuurFile As String = "OppervlakteStructuur.dat"
                        Dim lsOppervlakteConditieFile As String = "OppervlakteConditie.dat"
                        '
                        ' Lees de risicoklasse toetsingsbestanden
                        '
                        If giInvestigationPlanSelected > -1 Then
                            lsVelsaviaTypeFile = gsInvestigationPlan(giInvestigationPlanSelected).TypeVelsaviaFile
                            If File.Exists(gsDirConfigCentraal + lsVelsaviaTypeFile) Then
                                lsTypeVelsaviaFile = lsVelsaviaTypeFile
                            End If
                            lsVelsaviaTypeFile = gsInvestigationPlan(giInvestigationPlanSelected).SoortVelsaviaFile
                            If File.Exists(gsDirConfigCentraal + lsVelsaviaTypeFile) Then
                                lsSoortVelsaviaFile = lsVelsaviaTypeFile
                            End If
                            lsVelsaviaTypeFile = gsInvestigationPlan(giInvestigationPlanSelected).OppervlakteStructuurFile
                            If File.Exists(gsDirConfigCentraal + lsVelsaviaTypeFile) Then
                                lsOppervlakteStructuurFile = lsVelsaviaTypeFile
                            End If
                            lsVelsaviaTypeFile = gsInvestigationPlan(giInvestigationPlanSelected).OppervlakteConditieFile
                            If File.Exists(gsDirConfigCentraal + lsVelsaviaTypeFile) Then
                                lsOppervlakteConditieFile = lsVelsaviaTypeFile
                            End If
                        End If
                        ' Passes the four current combo texts, both configuration directories and
                        ' the chosen file names, and the returned string becomes the label text.
                        ' circRisicobeoordeling and lbRisicobeoordelingPunten are passed as well;
                        ' the code here sets only the label.
                        lblRisicobeoordelingBRL.Text = gsRALVORIAAsbestos.StelRisicoklasseIn("", lsKleur, lbRisicoklasse1, gsFlagRisicobeoordelingBRL, IniFileShowHide, cmbBronTypeVelsavia.Text, cmbBronSoortVelsavia.Text, cmbBronOppervlakteStructuur.Text, cmbBronConditieOppervlakte.Text, gsDirConfigCentraal, gsDirConfig, lsTypeVelsaviaFile, lsSoortVelsaviaFile, lsOppervlakteStructuurFile, lsOppervlakteConditieFile, circRisicobeoordeling, lbRisicobeoordelingPunten)
                        lblRisicobeoordelingBRL.ForeColor = lsKleur
                        ' Risk class 1 is shown in bold and any other result in regular type. A
                        ' new Font is built each time because a Font's style cannot be changed in
                        ' place.
                        If lbRisicoklasse1 Then
                            lblRisicobeoordelingBRL.Font = New Font(lblRisicobeoordelingBRL.Font.FontFamily, lblRisicobeoordelingBRL.Font.Size, FontStyle.Bold)
                        Else
                            lblRisicobeoordelingBRL.Font = New Font(lblRisicobeoordelingBRL.Font.FontFamily, lblRisicobeoordelingBRL.Font.Size, FontStyle.Regular)
                        End If
                    End If
                End If
            End If
        End If

        '
        '   the change is from the cmbBronTypeVelsavia?
        '        then show the message for this type of asbestos
        '
        If sender.name = "cmbBronTypeVelsavia" Then
            ' Runs on every text change of this combo, including each keystroke, and regardless of
            ' gbNietReageren. A message appears only when the whole current text is a key in
            ' GSVelsaviaTypeMessagesDict. This name comparison is case-sensitive, unlike the one
            ' above.
            Dim lsTypeVelsavia As String = cmbBronTypeVelsavia.Text
            If GSVelsaviaTypeMessagesDict.ContainsKey(lsTypeVelsavia) Then
                MsgBox(GSVelsaviaTypeMessagesDict(lsTypeVelsavia), MsgBoxStyle.Information, gsSoftwareNaam)
            End If
        End If
        ' Called on every change of every listed field, whether or not text was stripped or the
        ' risk recomputed, and also on the re-entrant call caused by the stripping.
        SetControlsBronChange(True, 1)
    End Sub
    ''' <summary>
    ''' Keeps the project tree in step with the selected tab. A disabled tab cannot be shown: when a
    ''' previous tab index is known, the selection is pushed back to it, which raises this event
    ''' again for that enabled tab. Otherwise the tab's tree node key is looked up and selected.
    ''' </summary>
    Private Sub tabProjectgegevens_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabProjectgegevens.SelectedIndexChanged
        '
        ' Controleer of tabpage enabled is zo niet KAN men niet naar betreffende tabpage gaan
        '
        '   Return terug naar oude tab
        '
        If giTabAktueelProjectgegevens > -1 And tabProjectgegevens.TabPages(tabProjectgegevens.SelectedIndex).Enabled = False Then
            ' giTabAktueelProjectgegevens is not updated in this method, so it must hold a valid
            ' TabPages index whenever it is above -1.
            tabProjectgegevens.SelectedTab = tabProjectgegevens.TabPages(giTabAktueelProjectgegevens)
        Else
            '
            '   Standaard doen met tabpage enabled
            '
            Dim loNode() As System.Windows.Forms.TreeNode
            Dim lsTabpage As String = tabProjectgegevens.SelectedTab.Name
            ' The photo folder timer is stopped on every tab switch and restarted only for the
            ' project identification tab, with the "Project" context.
            StopTimerFotoMapUitlezen()
            Try
                If lsTabpage = tabpageProjectidentificatie.Name Then
                    ' Nodes.Find with True searches the whole tree by node Name, and a missing key
                    ' leaves the current selection unchanged. Any exception in this mapping is
                    ' swallowed.
                    loNode = treeProject.Nodes.Find("N1T1", True)
                    If loNode.Length > 0 Then
                        treeProject.SelectedNode = loNode(0)
                        loNode(0).EnsureVisible()
                    End If
                    StartTimerFotoMapUitlezen("Project")
                ElseIf lsTabpage = tabpageNAWGegevens.Name Then                             ' "N1T2": NAW Gegevens
                    loNode = treeProject.Nodes.Find("N1T2", True)
                    If loNode.Length > 0 Then
                        treeProject.SelectedNode = loNode(0)
                        loNode(0).EnsureVisible()
                    End If
                ElseIf lsTabpage = TabPagePlanning.Name Then             ' "N1T3": Planning
                    loNode = treeProject.Nodes.Find("N1T3", True)
                    If loNode.Length > 0 Then
                        treeProject.SelectedNode = loNode(0)
                        loNode(0).EnsureVisible()
                    End If
                ElseIf lsTabpage = tabpageNotitiesAfspraken.Name Then             ' "N1T6": Notities & Afspraken
                    loNode = treeProject.Nodes.Find("N1T6", True)
                    If loNode.Length > 0 Then
                        treeProject.SelectedNode = loNode(0)
                        loNode(0).EnsureVisible()
                    End If
                ElseIf lsTabpage = tabpageLAVSKoppeling.Name Then
                    ' The LAVS and milestone nodes are synced only when their feature flags are
                    ' "1". With the flag off, the tab still shows but the tree selection does not
                    ' move.
                    If gsLAVSExportFlag = "1" Then
                        loNode = treeProject.Nodes.Find("N1T7", True)
                        If loNode.Length > 0 Then
                            treeProject.SelectedNode = loNode(0)
                            loNode(0).EnsureVisible()
                        End If
                    End If
                ElseIf lsTabpage = tabpageExportMilestones.Name Then
                    If gsFlagMileStones = "1" Then
                        loNode = treeProject.Nodes.Find("N1T24", True)
                        If loNode.Length > 0 Then
                            treeProject.SelectedNode = loNode(0)
                            loNode(0).EnsureVisible()
                        End If
                    End If
                ElseIf lsTabpage = tabpageEindcontrole.Name Then             ' "N1T8": Eindcontrole
                    loNode = treeProject.Nodes.Find("N1T8", True)
                    If loNode.Length > 0 Then
                        treeProject.SelectedNode = loNode(0)
                        loNode(0).EnsureVisible()
                    End If
                ElseIf lsTabpage = tabpageLocatiegegevens.Name Then             ' "N1T5": Locatie
                    loNode = treeProject.Nodes.Find("N1T5", True)
                    If loNode.Length > 0 Then
                        treeProject.SelectedNode = loNode(0)
                        loNode(0).EnsureVisible()
                    End If
                ElseIf lsTabpage = tabpageComplex.Name Then             ' "N1T22": Complexgegevens
                    loNode = treeProject.Nodes.Find("N1T22", True)
                    If loNode.Length > 0 Then
                        treeProject.SelectedNode = loNode(0)
                        loNode(0).EnsureVisible()
                    End If
                ElseIf lsTabpage = tabpageTekeningenProject.Name Then             ' "N1T23": Tekeningen van project
                    loNode = treeProject.Nodes.Find("N1T23", True)
                    If loNode.Length > 0 Then
                        treeProject.SelectedNode = loNode(0)
                        loNode(0).EnsureVisible()
                    End If
                End If
            Catch ex As Exception
            End Try
        End If
        ' gbNietReageren is True only while focus moves to txtFocusBox, so handlers that check it,
        ' such as the risk recalculation in BronGegevensChanged, ignore events raised by that
        ' focus change. This runs after both branches, including the bounce-back to the previous
        ' tab.
        gbNietReageren = True
        txtFocusBox.Focus()
        gbNietReageren = False
    End Sub
    ''' <summary>
    ''' Decides how the form closes based on gsVragenOpslaan: "10" unlocks and closes with OK
    ''' without saving, "0" asks the user, "1" validates and saves, and "2" closes without asking.
    ''' Every path that lets the form close releases the ASB file lock first.
    ''' </summary>
    Private Sub Inspectie_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '
        '===Als de knop OPSLAAN enabled is dan is de gebruiker aan het editeren van het Bouwdeel
        '   dan: FormClosing van Form annuleren
        '
        If btnOpslaan.Enabled OrElse gsToonFormulierBijStarten <> "" Then
            ' While an edit is open (Save button enabled) or a start-up form is pending, the close
            ' is refused outright.
            e.Cancel = True
            Exit Sub
        End If
        If gsVragenOpslaan = "10" Then
            Call LockAsbFile("UNLOCK", gsASBFilenaam)                                                  ' .Afsluiten van de ASB file
            DialogResult = DialogResult.OK
            Exit Sub
        End If
        ' A new project that is not in "2" mode is forced into "1", so its close goes through
        ' validation and save instead of the question.
        If gsProjectNew = "1" And gsVragenOpslaan <> "2" Then
            gsVragenOpslaan = "1"
        End If

        ' SelectedNode must be set at this point, because its Name is read unconditionally.
        Dim lsActiveItem As String = treeProject.SelectedNode.Name
        If gsProjectNew <> "1" Then                                         ' er is een project geladen of aangemaakt
            ' For a loaded project with unsaved changes, when closing must go through the
            ' finishing step and the user is not already on node N2T4, the user is sent there and
            ' the close is cancelled.
            If (lbDataGewijzigd = True And gsCloseViaAfronden = "1" And lsActiveItem <> "N2T4") Then '        dan als close
                MsgBox(TEKST(238), MsgBoxStyle.Information, gsSoftwareNaam) '           Wilt u eerst het vorige bouwdeel afronden?' 
                Dim loNode() As System.Windows.Forms.TreeNode
                loNode = treeProject.Nodes.Find("N2T4", True)
                If loNode.Length > 0 Then
                    treeProject.SelectedNode = loNode(0)
                    loNode(0).EnsureVisible()
                End If
                e.Cancel = True
                Exit Sub
            End If
        End If
        'Als gsVragenOpslaan = "2" dan hoeft niet nogmaals om bevestiging worden gevraagd
        If gsVragenOpslaan <> "2" Then
            Dim lsVraagOpslaan As String = gsVragenOpslaan
            ' Trace for "0": Yes turns the mode into "1" and falls into the save branch below. No
            ' with changed data asks TEKST(2209), where No cancels the close and Yes closes
            ' without saving. No with unchanged data also closes without saving.
            If gsVragenOpslaan = "0" Then                                                                       ' Het project moet opgeslagen worden
                If (MsgBox(TEKST(239), MsgBoxStyle.YesNo + MsgBoxStyle.Question, gsSoftwareNaam)) = MsgBoxResult.Yes Then
                    gsVragenOpslaan = "1"                                                   '           Verdere verwerking via
                Else                                                                        '- Negatief antwoord
                    If lbDataGewijzigd = True Then                                          '       - Data is gewijzigd
                        If (MsgBox(TEKST(2209), MsgBoxStyle.YesNo + MsgBoxStyle.Question, gsSoftwareNaam)) = MsgBoxResult.No Then
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                End If
            End If
            If gsVragenOpslaan = "1" Then                                                       ' Het project moet opgeslagen worden
                ' A failed validation or save resets the mode to "0" and keeps the form open, so
                ' the next close attempt asks again.
                If ProjectValideerEnSlaOp("") = False Then                                      ' Project valideren en opslaan
                    gsVragenOpslaan = "0"
                    e.Cancel = True
                    Exit Sub
                End If
                ' Success closes with OK. Any open graphics marker app was already closed by
                ' ProjectValideerEnSlaOp, because it is called here with an empty mode.
                LockAsbFile("UNLOCK", gsASBFilenaam)                                            ' .Afsluiten van de ASB file
                e.Cancel = False
                DialogResult = DialogResult.OK
                Exit Sub
            End If
        End If
        ' Only on the exits that do not save ("2", or "0" after the user declines) is the shared
        ' graphics marker app closed here. The reference and its index are cleared so that no
        ' later code uses the closed instance.
        If (gsVragenOpslaan = "2" Or gsVragenOpslaan = "0") AndAlso Not IsNothing(gsRALVORIAGraphicsMarkerPlusGeneral) Then
            '
            'Central Datamodel: alle objecten altijd tegelijk saven!!!
            '
            ' Sluit alle modules in verschillende tekeningen af
            '
            gsRALVORIAGraphicsMarkerPlusGeneral.closeApp("MLTCLOSE")
            gsRALVORIAGraphicsMarkerPlusGeneral = Nothing
            giRALVORIAGraphicsMarkerPlusGeneralIndex = 0

        End If
        Call LockAsbFile("UNLOCK", gsASBFilenaam)                                                  ' .Afsluiten van de ASB file
        e.Cancel = False
        ' Cancel as DialogResult tells the caller that the project was closed without saving
        ' through this form.
        DialogResult = DialogResult.Cancel
    End Sub
#End Region
#End Region

    ''' <summary>
    ''' Validates and saves the project. lsModus selects the variant: "" for a normal save or close,
    ''' "MAAKRAPPORT" before making a report, and "OPSLAANDOORGAAN" for saving while continuing to
    ''' work. Returns False at the first check that fails, after showing the user its message.
    ''' </summary>
    Public Function ProjectValideerEnSlaOp(ByVal lsModus As String) As Boolean
        '
        '========== Valideer en sla het project op =======================================================================
        '
        If gbComplex = True And lsModus = "MAAKRAPPORT" Then
            ' Before a report for a complex, the address filter on the sources is cleared and node
            ' N2T22 is selected. Errors during that tree selection are ignored through On Error
            ' Resume Next.
            If gsShowBronForAddressSet = "1" Then
                gsShowBronForAddress = ""
                gsShowBronForAddressSet = "0"
                On Error Resume Next
                Dim loNode() As System.Windows.Forms.TreeNode
                loNode = treeProject.Nodes.Find("N2T22", True)
                If loNode.Length > 0 Then
                    treeProject.SelectedNode = loNode(0)
                    loNode(0).EnsureVisible()
                End If
                On Error GoTo 0
            End If
        End If
        ' Called with "" so that each failed field shows its message and moves the tree to the
        ' node of the field in question.
        If ProjectValideerEnSlaOpValideerVelden("") = False Then Return False                        ' alle velden valideren
        ' Project data are stored before any of the later checks, so a False returned further down
        ' does not undo this step or the graphics app close below.
        Call SaveProjectgegevens()
        If Not IsNothing(gsRALVORIAGraphicsMarkerPlusGeneral) Then
            ' Outside "OPSLAANDOORGAAN" the graphics app is closed and its reference cleared. In
            ' that mode it stays open and only saves with "SAVEANDPROCEDE", and the save result
            ' does not change the outcome.
            If lsModus <> "OPSLAANDOORGAAN" Then
                gsRALVORIAGraphicsMarkerPlusGeneral.closeApp("MLTCLOSE")
                gsRALVORIAGraphicsMarkerPlusGeneral = Nothing
                giRALVORIAGraphicsMarkerPlusGeneralIndex = 0
            Else
                If gsRALVORIAGraphicsMarkerPlusGeneral.SaveData("SAVEANDPROCEDE") = False Then
                End If
            End If

        End If

        If gsFlagEindcontrole = False Then
            If lsModus <> "OPSLAANDOORGAAN" Then                                        ' Meldingsformulier controleren
                Dim loNode() As System.Windows.Forms.TreeNode
                Dim lsMelding As String = "0"
                ' The ini key depends on whether the app runs in preparation mode (VerplWvb) or
                ' inventory mode (VerplInv). A value of "2" makes the notification form mandatory,
                ' "1" asks the user, and any other value skips the check. The check applies only
                ' while the notification form has not been created ("0").
                If gbModusVoorbereiding = True Then
                    lsMelding = IniFileShowHide.GetString("Meldingsformulier", "VerplWvb", "0")
                Else
                    lsMelding = IniFileShowHide.GetString("Meldingsformulier", "VerplInv", "0")
                End If
                If lsMelding = "2" Or lsMelding = "1" Then
                    If gsMeldingsformulierAangemaakt = "0" Then
                        ' Both refusal paths move the tree to the planning node N1T3 and stop the
                        ' save.
                        If lsMelding = "2" Then
                            MsgBox(TEKST(2948), MsgBoxStyle.Information, gsSoftwareNaam)
                            loNode = treeProject.Nodes.Find("N1T3", True)
                            If loNode.Length > 0 Then
                                treeProject.SelectedNode = loNode(0)
                                loNode(0).EnsureVisible()
                            End If
                            Return False
                        End If
                        If MsgBox(TEKST(2949), MsgBoxStyle.YesNo + MsgBoxStyle.Question, gsSoftwareNaam) = MsgBoxResult.No Then
                            loNode = treeProject.Nodes.Find("N1T3", True)
                            If loNode.Length > 0 Then
                                treeProject.SelectedNode = loNode(0)
                                loNode(0).EnsureVisible()
                            End If
                            Return False
                        End If
                    End If
                End If
            End If
        End If

        ' The closing-time ShowHide validation runs only in the plain "" mode and only when
        ' gsValideerInvoerBijSluitenInventarisatie is "1". A report instead checks the controls
        ' through ValidateControlsInvoerShowHide, and "OPSLAANDOORGAAN" skips both checks.
        If lsModus <> "OPSLAANDOORGAAN" And lsModus <> "MAAKRAPPORT" Then
            If gsValideerInvoerBijSluitenInventarisatie = "1" Then                      ' Afsluiten inventarisatie
                If ValideerInvoerConformShowHide("CLOSE") = False Then Return False     '           Check if the invoer of the data conforms the "ShowHide" settings
            End If
        End If
        If (lsModus = "MAAKRAPPORT") Then
            If ValidateControlsInvoerShowHide(Me) = False Then Return False     '           Check if the invoer of the data conforms the "ShowHide" settings
        End If
        ' Save the asbfile / write to database
        If gbrapportagesFromCloud Then
            ' In cloud mode the project goes to the database and the cloud, and the function
            ' returns True without checking the result of either step.
            SaveASBToDB(Me)
            SaveNewProjecttoCloud()

        Else
            Dim lsOpmerking As String = ""
            ' lsOpmerking is read back after the call and, when not empty, is appended to the
            ' error text after a blank line. A write failure is reported and returned as False
            ' only outside "OPSLAANDOORGAAN"; in that mode the function still returns True.
            If SchrijfASB(gsASBFilenaam, lsModus, lsOpmerking) = False Then
                If lsModus <> "OPSLAANDOORGAAN" Then
                    Dim csmsg As String = TEKST(247)                                 '   'Fout bij het schrijven van het project.'
                    If lsOpmerking <> "" Then csmsg = csmsg + vbCrLf + vbCrLf + TEKST(107) + " " + lsOpmerking
                    MsgBox(csmsg, MsgBoxStyle.Information, gsSoftwareNaam)
                    Return False
                End If
            End If
        End If
        Return True

    End Function
    ''' <summary>
    ''' Checks the mandatory project fields in a fixed order and returns False at the first gap.
    ''' With lsShowMessage "NOMESSAGE" it fails silently and leaves the tree and focus alone. Any
    ''' other value shows the message, selects the tree node for the field and in some cases focuses
    ''' the field. The value is also passed on to ValideerVoorMelding.
    ''' </summary>
    Public Function ProjectValideerEnSlaOpValideerVelden(ByVal lsShowMessage As String) As Boolean

        If gsFlagEindcontrole = False Then
        End If
        '
        ' Projectlocatie of complexgegevens zijn verplicht
        '
        If gbComplex = False Then
            ' Because of Trim, a field holding only spaces counts as empty. Non-complex projects
            ' need a street, a number and a place.
            If (Trim(txtLocatieStreet.Text) = "" Or Trim(txtNumber.Text) = "" Or Trim(txtLocatiePlaats.Text) = "") Then
                If lsShowMessage = "NOMESSAGE" Then
                    Return False
                End If
                MsgBox(TEKST(241), MsgBoxStyle.Information, gsSoftwareNaam) ' Project locatie is verplicht
                Dim loNode() As System.Windows.Forms.TreeNode
                loNode = treeProject.Nodes.Find("N1T1", True)
                If loNode.Length > 0 Then
                    treeProject.SelectedNode = loNode(0)
                    loNode(0).EnsureVisible()
                End If
                Return False
            End If
        Else
            If (Trim(txtComplexAddressDescription.Text) = "" Or Trim(txtComplexName.Text) = "" Or Trim(txtComplexPlace.Text) = "") Then
                If lsShowMessage = "NOMESSAGE" Then
                    Return False
                End If
                MsgBox(TEKST(3850), MsgBoxStyle.Information, gsSoftwareNaam) ' Complexgegevens zijn verplicht
                Dim loNode() As System.Windows.Forms.TreeNode
                loNode = treeProject.Nodes.Find("N1T22", True)
                If loNode.Length > 0 Then
                    treeProject.SelectedNode = loNode(0)
                    loNode(0).EnsureVisible()
                    ' Each empty field takes focus in turn, so the last empty one keeps it. For
                    ' example, with name and place both empty, focus goes to the name and then to
                    ' the place.
                    If Trim(txtComplexAddressDescription.Text) = "" Then
                        If txtComplexAddressDescription.CanFocus Then txtComplexAddressDescription.Focus()
                    End If
                    If Trim(txtComplexName.Text) = "" Then
                        If txtComplexName.CanFocus Then txtComplexName.Focus()
                    End If
                    If Trim(txtComplexPlace.Text) = "" Then
                        If txtComplexPlace.CanFocus Then txtComplexPlace.Focus()
                    End If
                End If
                Return False
            End If
            ' A complex also needs at least one entry in its address list.
            If lstComplexAddresses.Items.Count < 1 Then
                If lsShowMessage = "NOMESSAGE" Then
                    Return False
                End If
                MsgBox(TEKST(3851), MsgBoxStyle.Information, gsSoftwareNaam) ' Vul de straatnamen in welke in het complex aanwezig zijn
                Dim loNode() As System.Windows.Forms.TreeNode
                loNode = treeProject.Nodes.Find("N1T22", True)
                If loNode.Length > 0 Then
                    treeProject.SelectedNode = loNode(0)
                    loNode(0).EnsureVisible()
                End If
                Return False

            End If
        End If
        '
        ' Opdrachtgever is verplicht
        '
        If (Trim(txtOpdrachtgeverNaam.Text) = "") Then
            If lsShowMessage = "NOMESSAGE" Then
                Return False
            End If
            MsgBox(TEKST(242), MsgBoxStyle.Information, gsSoftwareNaam)             'Projectgegevens: opdrachtgever is verplicht.
            Dim loNode() As System.Windows.Forms.TreeNode
            loNode = treeProject.Nodes.Find("N1T2", True)
            If loNode.Length > 0 Then
                treeProject.SelectedNode = loNode(0)
                loNode(0).EnsureVisible()
            End If
            txtOpdrachtgeverNaam.Focus()
            Return False
        End If
        '
        ' Alleen bij gebruik met Internet, controle op gevuld Postcode
        '
        If gsFlagQRDownload = "1" Then
            ' With QR download enabled, a non-complex project also needs a postcode, and every
            ' project, complex or not, needs a GUID shown in lblGUID.
            If gbComplex = False Then
                If (Trim(txtLocatiePostcode.Text) = "") Then
                    If lsShowMessage = "NOMESSAGE" Then
                        Return False
                    End If
                    MsgBox(TEKST(4155), MsgBoxStyle.Information, gsSoftwareNaam) ' Postcode van projectlocatie niet gevuld.
                    Dim loNode() As System.Windows.Forms.TreeNode
                    loNode = treeProject.Nodes.Find("N1T1", True)
                    If loNode.Length > 0 Then
                        treeProject.SelectedNode = loNode(0)
                        loNode(0).EnsureVisible()
                    End If
                    Return False
                End If
            End If

            If lblGUID.Text = "" Then
                If lsShowMessage = "NOMESSAGE" Then
                    Return False
                End If
                MsgBox(TEKST(4154), MsgBoxStyle.Information, gsSoftwareNaam) ' GUID van projectlocatie niet ingelezen.
                Dim loNode() As System.Windows.Forms.TreeNode
                loNode = treeProject.Nodes.Find("N1T1", True)
                If loNode.Length > 0 Then
                    treeProject.SelectedNode = loNode(0)
                    loNode(0).EnsureVisible()
                End If
                Return False
            End If
        End If
        '
        '   Valideer Checkfields
        '
        If ValideerVoorMelding(lsShowMessage) = False Then
            ' The checkfield validation receives the same message mode, and its failure ends this
            ' validation.
            Return False
        End If

        ' The subject check applies unless the ShowHide ini hides Onderwerp ("0"), with the
        ' default taken from entry 3 of gsShowHideControlsProjectgegevensDefault. The combo text
        ' is compared case-insensitively with TEKST(228), and only on a match must
        ' txtOnderwerpAnders be non-blank.
        If IniFileShowHide.GetString("Onderwerp", "Show", gsShowHideControlsProjectgegevensDefault(3)) <> "0" Then
            If cmbOnderwerp.Text.ToLower = TEKST(228).ToLower Then
                If txtOnderwerpAnders.Text.Trim = "" Then
                    If lsShowMessage = "NOMESSAGE" Then
                        Return False
                    End If
                    MsgBox(TEKST(2911), MsgBoxStyle.Information, gsSoftwareNaam)  ' Als onderwerp kiest U 'Anders' dan moet u het veld 'Anders' invullen.
                    Dim loNode() As System.Windows.Forms.TreeNode
                    loNode = treeProject.Nodes.Find("N1T1", True)
                    If loNode.Length > 0 Then
                        treeProject.SelectedNode = loNode(0)
                        loNode(0).EnsureVisible()
                    End If
                    txtOnderwerpAnders.Focus()
                    Return False
                End If
            End If
        End If
        ' Reached only when every check above has passed.
        Return True
    End Function

End Class

Partial Public Class Deskresearchbronnen
    Inherits System.Windows.Forms.Form

    '------------------------------------------------------------------------------
    '--- Variables
    '------------------------------------------------------------------------------

    ''' <summary>
    ''' The field defaults to 0, so the form only sizes itself to the screen when a caller sets a
    ''' negative value here.
    ''' </summary>
    Public WriteOnly Property StartupScreenIndex As Integer
        Set(value As Integer)
            liStartupScreenIndex = value
        End Set
    End Property


    '------------------------------------------------------------------------------
    'foutcode : 2601.170.010.xxx
    '------------------------------------------------------------------------------
    Private Sub Deskresearchbronnen_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim i As Integer
        Dim j As Integer
        Dim tempArray() As String
        Dim lNr As Integer

        ' While the save button is enabled there are unsaved edits, so the close is refused
        ' outright and nothing below runs.
        If btnOpslaan.Enabled = True Then
            e.Cancel = True : Exit Sub
        End If

        'if some changes are made -> update record in dababase

        If lbChanged = True Then
            ' The label text selects which list the form works on: notes and agreements, or
            ' deskresearch sources.
            If lblAanroepModus.Text = "NOTITIES" Then
                If lbVerwijderd = True Then
                    'haal alle items op en kopieer ze naar een tijdelijke array
                    'verwijder alle items (={""}) 
                    'vul de lege items op met items uit de tijdelijke array

                    lNr = 0
                    ' Slot 0 is never filled; the lists are used from index 1 up to the count, so
                    ' tempArray(lNr) always lines up with the final position.
                    ReDim tempArray(lNr)
                    If Opstarten.giNrNotitiesAfspraken > 0 Then
                        For i = 1 To Opstarten.giNrNotitiesAfspraken
                            ' A deleted item is left behind as an empty string; only non-empty
                            ' items are copied, in their original order. For example, items A, "",
                            ' B with count 3 become A, B with count 2.
                            If Opstarten.gsNotitiesAfspraken(i) <> "" Then
                                lNr = lNr + 1                                           'teller verhogen
                                ReDim Preserve tempArray(lNr)                           'array met 1 verhogen
                                tempArray(lNr) = Opstarten.gsNotitiesAfspraken(i)       'kopieren item naar tijdelijke array
                            End If
                        Next
                    End If
                    ' The count is updated before the ReDim so the new array is sized from it. It
                    ' runs even when lNr is 0, which leaves an array with only the unused slot 0.
                    Opstarten.giNrNotitiesAfspraken = lNr                                   'nieuwe aantal notities afspraken bijwerken

                    ' ReDim without Preserve clears every entry, which is why the survivors were
                    ' first copied to tempArray and are copied back here.
                    ReDim Opstarten.gsNotitiesAfspraken(Opstarten.giNrNotitiesAfspraken)    'originele array his-dimensioneren
                    If lNr > 0 Then
                        For j = 1 To lNr
                            Opstarten.gsNotitiesAfspraken(j) = tempArray(j)
                        Next
                    End If
                End If
                ' This refill runs on every change, not only after deletions, so the inspection
                ' screen always shows the current list on close.
                Opstarten.frmInspectie.FillNotitiesAfspraken()
            Else
                If lbVerwijderd = True Then
                    'haal alle items op en kopieer ze naar een tijdelijke array
                    'verwijder alle items (={""}) 
                    'vul de lege items op met items uit de tijdelijke array

                    lNr = 0
                    ' Same compaction as for the notes, but applied to the deskresearch list and
                    ' its count.
                    ReDim tempArray(lNr)
                    If Opstarten.giNrDeskresearchRecords > 0 Then
                        For i = 1 To Opstarten.giNrDeskresearchRecords
                            If Opstarten.gsDeskresearchRecords(i) <> "" Then
                                lNr = lNr + 1                                               'teller verhogen
                                ReDim Preserve tempArray(lNr)                               'array met 1 verhogen
                                tempArray(lNr) = Opstarten.gsDeskresearchRecords(i)         'kopieren item naar tijdelijke array
                            End If
                        Next
                    End If
                    Opstarten.giNrDeskresearchRecords = lNr                                     'nieuwe aantal deskresearch bronnen bijwerken

                    ReDim Opstarten.gsDeskresearchRecords(Opstarten.giNrDeskresearchRecords)    'originele array his-dimensioneren
                    If lNr > 0 Then
                        For j = 1 To lNr
                            Opstarten.gsDeskresearchRecords(j) = tempArray(j)
                        Next
                    End If
                End If
                Opstarten.frmInspectie.FillBronnenDeskresearch()
            End If

            ' Reached only when lbChanged is True, after the matching list on the inspection
            ' screen has been refilled.
            Call Opstarten.frmInspectie.SetControlsProjectChange(True, 0)
        End If
    End Sub

    Private Sub Deskresearchbronne_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim iWidth As Integer
        Dim liLeft As Integer
        Dim i As Integer

        'set icon
        Me.Icon = Opstarten.frmHoofdmenu.Icon

        '---------------------
        'languate
        '---------------------
        'title
        If lblAanroepModus.Text = "NOTITIES" Then
            Me.Text = Opstarten.TEKST(26)                                   'title
        Else
            Me.Text = Opstarten.TEKST(27)                                   'title
        End If

        'tab pages
        btnOpslaan.Text = Opstarten.TEKST(39)
        btnCancel.Text = Opstarten.TEKST(7)
        lblType.Text = Opstarten.TEKST(2740)
        lblTitel.Text = Opstarten.TEKST(2741)
        lblDocument.Text = Opstarten.TEKST(2742)
        lblOpnameDatum.Text = Opstarten.TEKST(2744)
        lblInRapportage.Text = Opstarten.TEKST(2745)
        btnAdd.Text = Opstarten.TEKST(46)
        tabpageInventarisatieGegevens.Text = Opstarten.TEKST(47)
        lblTelefoonnummer.Text = Opstarten.TEKST(2748)
        lblFunctie.Text = Opstarten.TEKST(2749)
        lblHerkomstDocument.Text = Opstarten.TEKST(2750)
        lblLocatieOpname.Text = Opstarten.TEKST(2751)
        btnDelete.Text = Opstarten.TEKST(508)

        'menu
        tstrpClose.Text = Opstarten.TEKST(52)
        tstrpMnAdd.Text = Opstarten.TEKST(53)
        tstrpMnAdd.ToolTipText = Opstarten.TEKST(53)
        tstrpMnDelete.Text = Opstarten.TEKST(54)
        tstrpMnDelete.ToolTipText = Opstarten.TEKST(54)

        lblGevalideerd.Text = Opstarten.TEKST(2446)
        optGevalideerdJa.Text = Opstarten.TEKST(2447)
        optGevalideerdNee.Text = Opstarten.TEKST(2448)
        lblNaamGeinterviewde.Text = Opstarten.TEKST(2458)

        '------------------------------
        'Bronnen buiten gebruik
        '------------------------------
        lblJaar.Text = Opstarten.TEKST(3034)               'jaar

        'set alternative font (special for traffic light screen)
        If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
        End If

        '---------------------------------------
        'set screen size (dispkay usually has 2560*1440)
        'always open the screen with maxsize / 2 (form resizable -> so if the user wants, he can resize the screen)
        '---------------------------------------
        If liStartupScreenIndex > -1 Then
        Else
            ' The form takes 80% of the primary screen and is centred on it. On 2560*1440 this
            ' gives 2048*1152 at location (256, 144).
            Dim r As Rectangle = Screen.PrimaryScreen.Bounds
            Me.Width = r.Width * 0.8
            Me.Height = r.Height * 0.8
            Me.Location = New Point((r.Width - r.Width * 0.8) / 2, (r.Height - r.Height * 0.8) / 2)
        End If

        '------------------------
        'controls zonder naam
        '------------------------
        SplitContainer1.Panel1MinSize = 260
        ' Panel1MinSize is set first and the splitter distance of 350 stays above the 260 minimum,
        ' so the splitter does not start below the minimum.
        SplitContainer1.SplitterDistance = 350

        'camera beschikbaar
        btnTakePicture.Enabled = gbCameraAvailable
        ' Even with a camera present, the button is disabled when this flag is "1", an exchange
        ' folder for photos is set and preparation mode is off.
        If gsButtonFotosNietTonen = "1" And gsDirUitwisselmapFotos <> "" And gbModusVoorbereiding = False Then
            btnTakePicture.Enabled = False
        End If

        '----------------------
        'toolstrip, pictures
        '----------------------
        If gsFlagMarker = "1" Then
            ' Each button is placed 55 px from the one set just before it, so the order of these
            ' lines matters. btnSelectDocument ends up at btnTakePicture's old position, which
            ' frees 55 px at the end of the row for btnEditRALVORIAMarker.
            txtDocument.Width = txtDocument.Width - 55
            btnTakePicture.Left = btnTakePicture.Left - 55
            btnSelectDocument.Left = btnTakePicture.Left + 55
            btnOpenDocument.Left = btnSelectDocument.Left + 55
            btnEditRALVORIAMarker.Left = btnOpenDocument.Left + 55
        End If

        'setup tab inventarisatie: size en plaats
        With tabInventarisatie
            .Left = 5
            .Top = 42
            ' The tab starts at 42 and ends 21 px above the save button. With the save button at
            ' 600 the height is 537, reaching down to 579.
            .Height = btnOpslaan.Top - 63
            ' Because of the anchors, the tab resizes with the form after this initial placement.
            .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right
            .Width = SplitContainer1.Panel2.Width - 20
            .Visible = True
        End With

        'gebied selecteren
        Dim lsSelectedItemInvNav As String = ""     'indien er na het klikken op een tree item meer gegevens nodig zijn kunnen ze ingevuld wordenparameters
        ' SelectedNode is Nothing when no node is selected, and reading .Name would then throw;
        ' the error is swallowed and the name stays "".
        On Error Resume Next
        lsSelectedItemInvNav = treeOverzicht.SelectedNode.Name
        On Error GoTo 0                                                                 'wat als er geen node is geselecteerd?

        ' This requires at least one root node. With no selection and an empty first root, an
        ' empty item (-1) is loaded so the form can be filled in directly.
        If lsSelectedItemInvNav = "" And treeOverzicht.Nodes.Item(0).Nodes.Count = 0 Then
            If lblAanroepModus.Text = "NOTITIES" Then
                LoadNotitieAfspraak(-1)
            Else
                LoadDeskresearchItem(-1)
            End If
        End If

        '------------------------------------------------------------------------------------
        'required fields
        'required fields through ini file (later)
        '------------------------------------------------------------------------------------
        '
        'CONFIG - initialisatie
        '   AchtergrondkleurVerplichtWerkvoorbereiding=-10281       'oranje ver
        '   AchtergrondkleurVerplichtInventarisatie=-10281
        '   AchtergrondkleurVerplichtRapportage=-10281              'oranje ver
        '
        Dim fiConfig As New RALVORIA.General.iniFile(gsDirConfigCentraal & "ConfigAlgemeen.ini")
        ' These colours are kept as strings, and -10281 is used whenever a key is missing from the
        ' central ini.
        lsBackcolorVerplichtWerkvoorbereiding = fiConfig.GetAppSetting("VerplichteVelden", "AchtergrondkleurVerplichtWerkvoorbereiding", "-10281")
        lsBackcolorVerplichtInventarisatie = fiConfig.GetAppSetting("VerplichteVelden", "AchtergrondkleurVerplichtInventarisatie", "-10281")
        lsBackcolorVerplichtRapportage = fiConfig.GetAppSetting("VerplichteVelden", "AchtergrondkleurVerplichtRapportage", "-10281")
    End Sub

    '------------------------------------------------------------------------------------------------------
    '--- Afsluiten
    '------------------------------------------------------------------------------------------------------
    '''<summary>Afsluiten</summary>
    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Dim lNr As Integer
        Dim lsSelectedItemInvNav As String = ""     'indien er na het klikken op een tree item meer gegevens nodig zijn kunnen ze ingevuld wordenparameters

        'Check if changes are made
        If lsModus = "ADD" Then
            'No check
            lsModus = "EDIT"
        Else
            ' Only in EDIT mode is confirmation asked; answering No leaves the form and its edits
            ' untouched.
            If MsgBox(Opstarten.TEKST(28), MsgBoxStyle.YesNo + MsgBoxStyle.Question, Opstarten.gsSoftwareNaam) = MsgBoxResult.No Then Exit Sub
        End If

        'Node index
        lsSelectedItemInvNav = "N0"
        If treeOverzicht.SelectedNode IsNot Nothing Then lsSelectedItemInvNav = treeOverzicht.SelectedNode.Name              'N0 = notitie (nieuw item), N# item from database

        ' An unsaved new item has nothing to reload, so -1 loads an empty item, as on load.
        If lsSelectedItemInvNav = "N0" Then                                 'new item (there is no record in the database for this item)
            lNr = -1
        Else
            ' The first three characters of the node name are skipped and the rest must be numeric
            ' or CInt throws; for example, "ABC12" gives 12.
            lNr = CInt(lsSelectedItemInvNav.Substring(3))
        End If

        If lblAanroepModus.Text = "NOTITIES" Then
            LoadNotitieAfspraak(lNr)
        Else
            LoadDeskresearchItem(lNr)
        End If

        ' This runs after the item has been reloaded.
        SetControlsChange(False, 1)
    End Sub


End Class

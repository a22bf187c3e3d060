' Builds, sizes, fills and shows the inspection window as a modal dialog, and returns True only
' when it closes with DialogResult.OK. FillInspectieForm works in a fixed order. It may show a
' progress window, then waits for the own-forms flag and creates frmInspectie. It moves the tab
' controls into SplitContainer1.Panel2 and sizes the fields from a few derived widths, then fills
' combo and list boxes from .DAT files in the central or local config folder, with built-in
' fallbacks. Next it picks the ShowHide ini and translation table, loads project data, builds the
' navigation tree (whose string keys it later finds again) and may accept a LAVS order directly.
' Nearly all state is shared through module-level globals, and most file-read errors go to the
' ErrorHandlerIegnore label instead of stopping the build.
Imports System.IO
Imports RALVORIA.General

Partial Public Class Hoofdmenu
    Inherits System.Windows.Forms.Form

#Region "Properties"

#End Region
#Region "Functions"

    ''' <summary>
    ''' Returns True only when frmInspectie is closed with DialogResult.OK. The caller is blocked
    ''' twice: first while the own-forms flag is awaited, then for as long as the modal dialog stays
    ''' open. The main menu is hidden during the dialog and shown again after it closes.
    ''' </summary>
    Public Function FillInspectieForm() As Boolean

        ' The function name is also the result variable, so this False stands unless the dialog
        ' result check near the end sets True.
        FillInspectieForm = False

        Dim iErr As Integer
        Dim sLine As String
        Dim nrFile2 As Integer
        ' Keeps the caller's progress flag so it can be restored just before the dialog opens. The
        ' LAVS check below may force the flag to "1" for this call only.
        Dim s As String = gsVoortgangOpenenProject

        ' A direct LAVS acceptance always shows the progress window, even when the user setting is
        ' off. The request may come interactively or from the database flag.
        If gsLAVSExportFlag = "1" And (gsLAVSDirectAccepteren = "1" Or gsLAVSDirectAccepterenUitDatabase = "1") Then
            gsVoortgangOpenenProject = "1"
        End If

        ' The progress form is always created, but it is shown, and AddVoortgang is called on it,
        ' only when the flag is "1". The direct-acceptance path closes it and sets it to Nothing
        ' before the LAVS call, so later uses of it run under On Error Resume Next.
        Dim Formvoortgang As New Voortgang()

        If gsVoortgangOpenenProject = "1" Then
            With Formvoortgang
                .lblVoortganghead.Text = TEKST(2868)  '"Openen bestaand project"
                .lblVoortgang.Text = ""
                .Text = TEKST(4203)  '"TALDATO VELSAVIA"
                ' Shown non-modally with Show, so this function keeps running while the window
                ' reports progress.
                .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
                .TopMost = False
                .BringToFront()
                .Show()
            End With
        End If

        ' Stays True during the whole build and is set back to False only just before the dialog
        ' opens. It is set True once more before the tree is filled.
        gbNietReageren = True
        ' The wait cursor appears only because Application.DoEvents lets the message loop run
        ' before the long synchronous work starts.
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()


        'Make sure the guiefilled
        If Not gbFlagEigenFormulierenIngelezen Then
            If gsVoortgangOpenenProject = "1" Then
                AddVoortgang(TEKST(3408), Formvoortgang) ' "Leesscherm wordt aangepast..."
                System.Threading.Thread.Sleep(50)
            End If
            ' Polls every 100 ms while pumping messages, so code that needs the message loop can
            ' still set the own-forms flag. There is no timeout: if the flag never becomes True,
            ' the function never continues.
            Do While Not gbFlagEigenFormulierenIngelezen
                Application.DoEvents()
                System.Threading.Thread.Sleep(100)
            Loop
        End If


        '------------------------------------------------------------------------------------
        '   Fullscreen the Inspection window
        '------------------------------------------------------------------------------------

        frmInspectie = New Inspectie()

        With frmInspectie
            If gsVoortgangOpenenProject = "1" Then
                AddVoortgang(TEKST(2869), Formvoortgang)  '"Leesscherm wordt aangepast..."
                System.Threading.Thread.Sleep(50)
            End If

            ' Dat gaat op schermpositie
            Dim iScreen As Integer = gsRALVORIAGeneral.StartUpPositionFormGetIndex(frmHoofdmenu)
            Dim theScreen As Rectangle = Screen.AllScreens(iScreen).Bounds
            .StartPosition = FormStartPosition.Manual
            .Location = theScreen.Location

            ' These four dumps record the screen, working area and form sizes before any resizing,
            ' so a dump shows the values the layout below starts from.
            If gbMakeDataDump Then
                ToDump("theScreen  width=" & theScreen.Width & "  Height=" & theScreen.Height)
            End If

            If gbMakeDataDump Then
                ToDump("Screen.PrimaryScreen.WorkingArea  width=" & Screen.PrimaryScreen.WorkingArea.Width & "  Height=" & Screen.PrimaryScreen.WorkingArea.Height)
            End If

            If gbMakeDataDump Then
                ToDump("frmHoofdmenu  width=" & frmHoofdmenu.Width & "  Height=" & frmHoofdmenu.Height)
            End If


            If gbMakeDataDump Then
                ToDump("frmLRS width=" & .Width & "  Height=" & .Height)
            End If

            ' The form is sized in Normal state and only maximized just before ShowDialog. The
            ' anchors set below then stretch the tabs along with it.
            .WindowState = FormWindowState.Normal

            ' The default size is 1200 by 700, shrunk to 20 px below the screen size in each
            ' direction where the screen is smaller. Example: a 1024 by 768 screen gives 1004 by
            ' 700, because only the width falls short.
            .Width = 1200
            .Height = 700

            If theScreen.Width < 1200 Then
                .Width = theScreen.Width - 20
            End If
            If theScreen.Height < 700 Then
                .Height = theScreen.Height - 20
            End If


            ' The project name box ends 70 px before the right edge of tabProjectgegevens. The
            ' five controls below copy its width, and maxCtrlWidth later takes the same value, so
            ' this one number drives most widths on the project pages.
            .txtProjectnaam.Width = .tabProjectgegevens.Width - .txtProjectnaam.Left - 70
            .cmbOnderzoekOpzet.Width = .txtProjectnaam.Width
            .cmbTechVerantwoordelijke.Width = .txtProjectnaam.Width
            .txtopdrnrOpdrachtgever.Width = .txtProjectnaam.Width
            .txtOGEnummer.Width = .txtProjectnaam.Width
            .lblInspectieTypeInventarisaties.Width = .txtProjectnaam.Width
            .lblGUIDLabel.Left = .lblProjectnaam.Left
            .lblGUIDLabel.Width = .lblProjectnaam.Width
            .lblGUID.Left = .txtProjectnaam.Left
            ' Leaves room for three buttons as wide as btnGUIDCreateQRSticker, each with a 1 px
            ' gap. Example: a 600 px name box and 24 px buttons give a 525 px GUID label. Refresh,
            ' create and print then follow 1 px apart, and the print button ends at the same right
            ' edge as the name box.
            .lblGUID.Width = .txtProjectnaam.Width - ((.btnGUIDCreateQRSticker.Width + 1) * 3)
            .btnGUIDRefresh.Left = .lblGUID.Left + .lblGUID.Width + 1
            .btnGUIDCreateQRSticker.Left = .btnGUIDRefresh.Left + .btnGUIDRefresh.Width + 1
            .btnGUIDPrintQRSticker.Left = .btnGUIDCreateQRSticker.Left + .btnGUIDCreateQRSticker.Width + 1

            If gbMakeDataDump Then
                ToDump("FillInspectieForm A")
            End If

            ' Controls.Add moves each tab control into Panel2 of SplitContainer1. All six get Left
            ' 5 and Top 42, so they overlap exactly, and only tabProjectgegevens stays visible at
            ' this point.
            .SplitContainer1.Panel2.Controls.Add(.tabProjectgegevens)
            With .tabProjectgegevens
                .Left = 5
                .Top = 42
                ' The height stops 6 px above btnOpslaan: top 42 plus a height of Top - 48 ends at
                ' btnOpslaan.Top - 6. Example: a save button at 650 gives a height of 602.
                .Height = frmInspectie.btnOpslaan.Top - 48
                ' The splitter width is set to 1355 before Panel2's width is read.
                ' tabProjectgegevens therefore becomes Panel2 width minus 20, and every later tab
                ' copies that width. Panel2.Size: Mono's SplitterPanel.Width reads 0 while the form
                ' is not shown yet.
                frmInspectie.SplitContainer1.Width = 1355
                .Width = frmInspectie.SplitContainer1.Panel2.Size.Width - 20
                ' Anchoring on all four sides lets the tab grow with the window once it is
                ' maximized. The later tabs copy this width and these anchors.
                .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right
            End With

            .SplitContainer1.Panel2.Controls.Add(.tabInventarisatie)
            With .tabInventarisatie
                .Left = 5
                .Top = 42
                .Height = frmInspectie.btnOpslaan.Top - 48
                .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right
                ' The width is copied from tabProjectgegevens, so that tab must be sized first. If
                ' the project tab block moved below this one, these tabs would receive a width
                ' that had not been set yet.
                .Width = frmInspectie.tabProjectgegevens.Width
                .Visible = False
            End With

            .SplitContainer1.Panel2.Controls.Add(.tabEigenFormulieren)
            With .tabEigenFormulieren
                .Left = 5
                .Top = 42
                .Height = frmInspectie.btnOpslaan.Top - 48
                .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right
                .Width = frmInspectie.tabProjectgegevens.Width
                .Visible = False
            End With

            .SplitContainer1.Panel2.Controls.Add(.tabDeskresearch)
            With .tabDeskresearch
                .Left = 5
                .Top = 42
                .Height = frmInspectie.btnOpslaan.Top - 48
                .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right
                .Width = frmInspectie.tabProjectgegevens.Width
                .Visible = False
            End With

            ' The four desk research pages are made 30 px wider than their tab control.
            ' maxCtrlWidthExpose is derived from tabpageDeskresearchBronnen further down, so this
            ' assignment must come first.
            .tabpageDeskresearchBronnen.Width = .tabDeskresearch.Width + 30
            .tabpageDeskresearchResultaten.Width = .tabDeskresearch.Width + 30
            .tabpageLocatie.Width = .tabDeskresearch.Width + 30
            .tabpageDeskresearchChecklist.Width = .tabDeskresearch.Width + 30

            .SplitContainer1.Panel2.Controls.Add(.TabRuimteBronnen)
            With .TabRuimteBronnen
                .Left = 5
                .Top = 42
                .Height = frmInspectie.btnOpslaan.Top - 48
                .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right
                .Width = frmInspectie.tabProjectgegevens.Width
                .Visible = False
            End With

            .SplitContainer1.Panel2.Controls.Add(.TabComplex)
            With .TabComplex
                .Left = 5
                .Top = 42
                ' Unlike the other tabs, the height here is btnOpslaan.Top - 4, so with Top 42 the
                ' bottom of the complex tab lies at btnOpslaan.Top + 38.
                .Height = frmInspectie.btnOpslaan.Top - 4
                .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right
                .Width = frmInspectie.tabProjectgegevens.Width
                .Visible = False
            End With

            If gbMakeDataDump Then
                ToDump("FillInspectieForm B")
            End If


            ' maxCtrlWidthRuimte is used further down to place the project photo buttons.
            ' maxCtrlWidth is replaced from the project name box before any field uses it.
            Dim MaxCtrlLeftOffset As Short = 500
            Dim maxCtrlWidth As Short = 600
            Dim MaxCtrlLeftOffsetRuimte As Short = 395
            Dim maxCtrlWidthRuimte As Short = 625
            ' Each of these three widths leaves 70 px to the right of its page: page width minus
            ' the control's Left minus 70. Example: a 1130 px desk research page with
            ' lstDeskresearchbron at Left 200 gives 860, and a field sized maxCtrlWidthExpose - 80
            ' then ends 150 px from the page edge.
            Dim maxCtrlWidthExpose As Short = .tabpageDeskresearchBronnen.Width - .lstDeskresearchbron.Left - 70
            Dim maxCtrlWidthRuimteBron As Short = .TabPageRuimte.Width - .txtRuimteNaam.Left - 70
            Dim MaxCtrlLeftOffsetInspectie As Short = .tabpageInventarisatieGegevens.Width - .txtDatumInspectie.Left - 70

            '----------------------------------------------------------------------
            '   Scaling for sizes  ProjectgegevensInventarisate
            '----------------------------------------------------------------------
            maxCtrlWidth = .tabProjectgegevens.Width - .txtProjectnaam.Left - 20

            ' From here on, maxCtrlWidth equals the project name box width computed above. Every
            ' field sized with it therefore ends at the same right edge whenever its Left matches
            ' txtProjectnaam.Left.
            maxCtrlWidth = .txtProjectnaam.Width
            Dim iTmp As Integer
            .lblLijnOpdrachtgever.Width = maxCtrlWidth + 210
            .lineEigenaarKop.Width = maxCtrlWidth + 210
            ' The client name box leaves room for the lookup button plus a 10 px gap, and the
            ' button is placed 10 px after the box. The owner row below reuses
            ' btnKISOpdrachgever's width for the same purpose.
            .txtOpdrachtgeverNaam.Width = maxCtrlWidth - .btnKISOpdrachgever.Width - 10
            .btnKISOpdrachgever.Left = .txtOpdrachtgeverNaam.Width + .txtOpdrachtgeverNaam.Left + 10
            .txtOpdrachtgeverAdres.Width = maxCtrlWidth
            ' Plaats sits to the right of Postcode on the same row. Subtracting the offset between
            ' them makes Plaats end at Postcode.Left + maxCtrlWidth, level with the full-width
            ' fields when Postcode shares their Left. The contact surname row uses the same rule
            ' against the title box.
            .txtOpdrachtgeverPlaats.Width = maxCtrlWidth - (.txtOpdrachtgeverPlaats.Left - .txtOpdrachtgeverPostcode.Left)
            .txtOpdrachtgeverContactpersoonAchternaam.Width = maxCtrlWidth - (.txtOpdrachtgeverContactpersoonAchternaam.Left - .txtOpdrachtgeverContactpersoonTitel.Left)
            .txtOpdrachtgeverTelefoon.Width = maxCtrlWidth
            .txtOpdrachtgeverEmail.Width = maxCtrlWidth
            .txtEigenaarNaam.Width = maxCtrlWidth - .btnKISOpdrachgever.Width - 10
            .btnKISEigenaar.Left = .txtEigenaarNaam.Width + .txtEigenaarNaam.Left + 10
            .txtEigenaarAdres.Width = maxCtrlWidth
            .txtEigenaarPlaats.Width = .txtOpdrachtgeverPlaats.Width
            .txtEigenaarTelefoon.Width = maxCtrlWidth
            .txtEigenaarEmail.Width = maxCtrlWidth
            .txtOpdrachtgeverKlantcode.Width = maxCtrlWidth

            'TabpageComplex
            iTmp = .txtComplexName.Width
            .txtComplexName.Width = iTmp
            .txtComplexCode1.Width = iTmp
            .txtComplexAddressDescription.Width = iTmp
            .txtComplexZip.Width = iTmp
            .txtComplexPlace.Width = iTmp
            .txtComplexDescription.Width = iTmp - 60
            .btnStandaardTekstenComplexDescription.Left = .txtComplexDescription.Left + .txtComplexDescription.Width + 5
            .lstComplexAddresses.Left = 12
            ' Sizes the address list so that the list, a 5 px gap and the edit button together end
            ' where txtComplexName ends: 12 + width + 5 + button width equals txtComplexName.Left
            ' + iTmp. Example: a name box at 200 that is 500 wide, with a 30 px button, gives a
            ' list width of 653.
            .lstComplexAddresses.Width = .txtComplexName.Left + iTmp - 12 - .btnComplexAddressesEdit.Width - 5
            .btnComplexAddressesEdit.Left = .lstComplexAddresses.Left + .lstComplexAddresses.Width + 5
            ' The address list fills the complex page down to 10 px above its bottom.
            .lstComplexAddresses.Height = .tabpageComplex.Height - .lstComplexAddresses.Top - 10

            ' The house number addition box follows the same offset rule as Plaats, so it ends at
            ' txtLocatieStreet.Left + maxCtrlWidth.
            .txtLocatieStreet.Width = maxCtrlWidth
            .txtNumberAddition.Width = .txtLocatieStreet.Width - (.txtNumberAddition.Left - .txtLocatieStreet.Left)
            ' Each multi-line field that has a standard-texts button is made 60 px narrower, with
            ' the button 15 px after it. The field is anchored left and right and the button
            ' right, so the pair stays aligned when the window is resized.
            .txtOpdrachtomschrijving.Width = maxCtrlWidth - 60
            .btnStandaardTekstenOmschrijvingOpdracht.Left = .txtOpdrachtomschrijving.Left + .txtOpdrachtomschrijving.Width + 15
            .txtOpdrachtomschrijving.Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
            .btnStandaardTekstenOmschrijvingOpdracht.Anchor = AnchorStyles.Right Or AnchorStyles.Top

            .txtOpmerkingAlgemeen.Width = maxCtrlWidth
            .txtLocatiePlaats.Width = 474
            .cmbOnderwerp.Width = maxCtrlWidth
            .txtOnderwerpAnders.Width = maxCtrlWidth
            .txtOnderwerpOpmerking.Width = maxCtrlWidth
            .lstDoelRapport.Width = maxCtrlWidth
            .lstDoelRapport.Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
            .txtDoelRapportToelichting.Width = maxCtrlWidth - 60
            .btnStandaardTekstenDoelRapportToelichting.Left = .txtDoelRapportToelichting.Left + .txtDoelRapportToelichting.Width + 15
            .txtDoelRapportToelichting.Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
            .btnStandaardTekstenDoelRapportToelichting.Anchor = AnchorStyles.Right Or AnchorStyles.Top
            .lstOmvang.Width = maxCtrlWidth
            .txtOmvangToelichting.Width = maxCtrlWidth - 60
            .btnStandaardTekstenOmvangToelichting.Left = .txtOmvangToelichting.Left + .txtOmvangToelichting.Width + 15
            .txtOmvangToelichting.Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
            .btnStandaardTekstenOmvangToelichting.Anchor = AnchorStyles.Right Or AnchorStyles.Top

            .txtOmvangNamelijk.Width = maxCtrlWidth
            .txtBeperkteDoelRuimte.Width = maxCtrlWidth
            .cmbAanleiding.Width = maxCtrlWidth
            .txtComplexcode.Width = maxCtrlWidth
            .txtGemeente.Width = maxCtrlWidth
            .txtOrdernummer.Width = maxCtrlWidth
            .lstPlanningUitvoerenDoor.Width = maxCtrlWidth
            ' MultiColumn lets the inspector list wrap into columns. Its ColumnWidth is measured
            ' from the item texts near the end of the method, once the list is filled.
            .lstPlanningUitvoerenDoor.MultiColumn = True
            ' The panel is as wide as the list's Left offset plus maxCtrlWidth plus a 10 px
            ' margin, so the list fits inside it.
            .pnlTimewaxAddReportDateTime.Width = .lstTimewaxAddReportDateTimeDoor.Left + maxCtrlWidth + 10
            .lstTimewaxAddReportDateTimeDoor.Width = maxCtrlWidth
            .lstTimewaxAddReportDateTimeDoor.MultiColumn = True


            '----------------------------------------------------------------------
            '   Scaling for sizes  InventarisatieGegevens
            '----------------------------------------------------------------------
            If gbMakeDataDump Then
                ToDump("FillInspectieForm C")
            End If

            ' The inventory fields use MaxCtrlLeftOffsetInspectie, which is derived from
            ' tabpageInventarisatieGegevens, so they end 70 px before that page's right edge.
            .txtDatumInspectie.Width = MaxCtrlLeftOffsetInspectie
            .cmbInspecteur.Width = MaxCtrlLeftOffsetInspectie
            .txtTijdstipInspectie.Width = MaxCtrlLeftOffsetInspectie
            .cmbTechVerantwoordelijke1.Width = MaxCtrlLeftOffsetInspectie

            .txtWerkplanVoldoetToel.Width = MaxCtrlLeftOffsetInspectie - 60
            .btnStandaardTekstenWerkplanVoldoetToel.Left = .txtWerkplanVoldoetToel.Left + .txtWerkplanVoldoetToel.Width + 10
            .txtArboMiddelenVoldoenToel.Width = MaxCtrlLeftOffsetInspectie - 60
            .btnStandaardTekstenArboMiddelenVoldoenToel.Left = .txtArboMiddelenVoldoenToel.Left + .txtArboMiddelenVoldoenToel.Width + 10
            ' Leaves a 60 px right margin after the 10 px gap and the button. Example: a 1100 px
            ' page, text at Left 250 and a 30 px button give a width of 750 and a button Left of
            ' 1010, so the button ends 60 px from the edge.
            .txtBeperkingen.Width = .tabpageAfronding.Width - .txtBeperkingen.Left - .btnStandaardTekstenBeperkingen.Width - 10 - 60
            .btnStandaardTekstenBeperkingen.Left = .txtBeperkingen.Left + .txtBeperkingen.Width + 10

            ' The other closing text fields copy txtBeperkingen's width, and their buttons copy
            ' its button Left, so they form one aligned column on the page.
            .txtAfwOnregelm.Width = .txtBeperkingen.Width
            .btnStandaardtekstenAfwijkingenenBijzonderheden.Left = .btnStandaardTekstenBeperkingen.Left
            .txtMotOnvol.Width = .txtBeperkingen.Width
            .btnStandaardtekstenMotiveringOnvolledig.Left = .btnStandaardTekstenBeperkingen.Left
            .txtRed0Onderzoek.Width = .txtBeperkingen.Width
            .btnStandaardteksten0Reden.Left = .btnStandaardTekstenBeperkingen.Left
            .txtDestructiefWerkUitgevoerd.Width = .txtBeperkingen.Width
            .btnStandaardtekstenDestructiefWerkUitgevoerdAlgemeen.Left = .btnStandaardTekstenBeperkingen.Left
            .txtSafetyPrecautionsRemarks.Width = .txtBeperkingen.Width
            .btnStandaardtekstenSafetyPrecautionsRemarks.Left = .btnStandaardTekstenBeperkingen.Left

            .txtRemediationConclusionEndRemarks.Width = .txtBeperkingen.Width
            .btnStandaardTekstenRemediationConclusionEndRemarks.Left = .btnStandaardTekstenBeperkingen.Left

            .lstRemediationConlcusionNotInspected.Width = .txtBeperkingen.Width
            '----------------------------------------------------------------------
            '   Scaling for sizes  Deskresearch
            '----------------------------------------------------------------------
            .txtBouwgeschiedenis.Width = maxCtrlWidthExpose - 80
            ' Desk research text fields that have a button are 80 px narrower than
            ' maxCtrlWidthExpose, with the button 15 px after them. Plain fields take the full
            ' width.
            .btnStandaardTekstenBouwgeschiedenis.Left = .txtBouwgeschiedenis.Left + .txtBouwgeschiedenis.Width + 15
            .txtToekomstigGebruik.Width = maxCtrlWidthExpose - 80
            .btnStandaardTekstenToekomstiggebruik.Left = .txtToekomstigGebruik.Left + .txtToekomstigGebruik.Width + 15
            .txtBouwjaar.Width = maxCtrlWidthExpose
            .cmbProjectTechnischeRuimte.Width = maxCtrlWidthExpose
            .cmbProjectKelder.Width = maxCtrlWidthExpose
            .cmbProjectTypeobject.Width = maxCtrlWidthExpose
            .txtProjectFunctie.Width = maxCtrlWidthExpose
            .cmbProjectZolder.Width = maxCtrlWidthExpose
            .txtBouwlagen.Width = maxCtrlWidthExpose
            .txtKadastraleGegevens.Width = maxCtrlWidthExpose
            .txtGebruikers.Width = maxCtrlWidthExpose

            ' The earlier-research list is 80 px narrower, and its button is placed 20 px after it
            ' rather than 15.
            .lstEerderUitgevoerdOnderzoek.Width = maxCtrlWidthExpose - 80
            .btnEerderUitgevoerdOnderzoek.Left = .lstEerderUitgevoerdOnderzoek.Left + .lstEerderUitgevoerdOnderzoek.Width + 20

            .txtGebruikersAdres.Width = maxCtrlWidthExpose
            .txtGebruikersPostcode.Width = 180
            ' Postcode is fixed at 180 px and Plaats starts 7 px after it. Subtracting 187 removes
            ' exactly those 180 + 7 px, so Plaats ends where the full-width desk research fields
            ' end.
            .txtGebruikersPlaats.Left = .txtGebruikersPostcode.Left + .txtGebruikersPostcode.Width + 7
            .txtGebruikersPlaats.Width = maxCtrlWidthExpose - 187

            .txtEerderUitgevoerdOnderzoekSamenvatting.Width = maxCtrlWidthExpose - 80
            .btnStandaardTekstenEerderUitgevoerdOnderzoekSamenvatting.Left = _
                    .txtEerderUitgevoerdOnderzoekSamenvatting.Left + _
                    .txtEerderUitgevoerdOnderzoekSamenvatting.Width + 20

            .txtLocatieEmail.Width = maxCtrlWidthExpose - 185
            .txtBouwwerkOverige.Width = maxCtrlWidthExpose - 185

            .chkBouwwerkAgrarischeGeb.Width = maxCtrlWidthExpose - 389
            .chkBouwwerkSchool.Width = maxCtrlWidthExpose - 389

            .txtLocatieOmschrijving.Width = maxCtrlWidthExpose - 80
            .btnStandaardTekstenLocatieomschrijving.Left = .txtLocatieOmschrijving.Left + .txtLocatieOmschrijving.Width + 15
            .txtAanvullendeRubrieken.Width = maxCtrlWidthExpose

            .txtMogelijkAanwezigeToepassingen.Width = maxCtrlWidthExpose - 80
            .btnStandaardTekstenMogelijkAanwezigeToepassingen.Left = .txtMogelijkAanwezigeToepassingen.Left + .txtMogelijkAanwezigeToepassingen.Width + 15
            .txtControleOverige.Width = maxCtrlWidthExpose

            ' The overview lists are 50 px narrower than the project width, while their add and
            ' delete buttons sit at a fixed Left of 735 whatever that width is.
            .lstOverzichtItems.Width = maxCtrlWidth - 50
            .cmdOverzichtitemsAdd.Left = 735
            .cmdOverzichtitemsDel.Left = 735

            .lstOverzichtItemsNiet.Width = maxCtrlWidth - 50
            .cmdOverzichtitemsNietAdd.Left = 735
            .cmdOverzichtitemsNietDel.Left = 735

            ' The remediation company box is 100 px narrower, leaving space for its lookup button
            ' 15 px to its right.
            .txtECSaneringsbedrijf.Width = maxCtrlWidth - 100
            .btnKISSaneringsbedrijf.Left = .txtECSaneringsbedrijf.Left + .txtECSaneringsbedrijf.Width + 15
            .txtECSaneringsbedrijfAdres.Width = maxCtrlWidth
            .txtECSaneringsbedrijfPlaats.Width = maxCtrlWidth
            .txtECSaneringsbedrijfContactpersoon.Width = maxCtrlWidth

            .txtECRemediationHandbookCode.Width = maxCtrlWidth
            .txtECRemediationHandbookRemarks.Width = maxCtrlWidth - 60
            .btnStandaardtekstenECRemediationHandbookRemarks.Left = .txtECRemediationHandbookRemarks.Left + .txtECRemediationHandbookRemarks.Width + 15

            .txtECRemediationExplanation.Width = maxCtrlWidth - 60
            .btnStandaardtekstenECRemediationExplanation.Left = .txtECRemediationExplanation.Left + .txtECRemediationExplanation.Width + 15

            .txtECDocumentsRemarks.Width = maxCtrlWidth - 60
            .btnStandaardtekstenECDocumentsRemarks.Left = .txtECDocumentsRemarks.Left + .txtECDocumentsRemarks.Width + 15

            ' SetTimeCombo fills the end-check start and end time combos with the bounds 6 and 20.
            ' The planning combos further down use 6 to 22 and 6 to 23.
            SetTimeCombo(.cmbECTimeStart, 6, 20)
            SetTimeCombo(.cmbECTimeEnd, 6, 20)

            .txtECRemediationRiskClass.Width = maxCtrlWidth - 60
            .cmbECRemediationWeather.Width = maxCtrlWidth - 60

            .lstEerderUitgevoerdOnderzoekEC.Width = maxCtrlWidth - 80
            .btnEerderUitgevoerdOnderzoekEC.Left = .lstEerderUitgevoerdOnderzoekEC.Left + .lstEerderUitgevoerdOnderzoekEC.Width + 20

            .cmbECRemediationSituation.Width = maxCtrlWidth - 60
            If gbMakeDataDump Then
                ToDump("FillInspectieForm D")
            End If

            ' Runs only in end-check mode. The twelve building-part panels and seven recording
            ' panels take the room and source width, and each text box inside fills its panel up
            ' to 2 px from the right.
            If gsFlagEindcontrole = "1" Then
                .pnlECBouwdeel1.Width = maxCtrlWidthRuimteBron
                .pnlECBouwdeel2.Width = maxCtrlWidthRuimteBron
                .pnlECBouwdeel3.Width = maxCtrlWidthRuimteBron
                .pnlECBouwdeel4.Width = maxCtrlWidthRuimteBron
                .pnlECBouwdeel5.Width = maxCtrlWidthRuimteBron
                .pnlECBouwdeel6.Width = maxCtrlWidthRuimteBron
                .pnlECBouwdeel7.Width = maxCtrlWidthRuimteBron
                .pnlECBouwdeel8.Width = maxCtrlWidthRuimteBron
                .pnlECBouwdeel9.Width = maxCtrlWidthRuimteBron
                .pnlECBouwdeel10.Width = maxCtrlWidthRuimteBron
                .pnlECBouwdeel11.Width = maxCtrlWidthRuimteBron
                .pnlECBouwdeel12.Width = maxCtrlWidthRuimteBron

                ' Label10 spans from the page's left to 5 px past the right edge of the first
                ' building-part panel.
                .Label10.Width = .pnlECBouwdeel1.Width + .pnlECBouwdeel1.Left + 5
                ' The width is computed from the first panel and copied to the other eleven text
                ' boxes. Those boxes end 2 px short of their panels when they have the same Left
                ' inside them.
                .txtECBouwdeel1.Width = .pnlECBouwdeel1.Width - .txtECBouwdeel1.Left - 2
                .txtECBouwdeel2.Width = .txtECBouwdeel1.Width
                .txtECBouwdeel3.Width = .txtECBouwdeel1.Width
                .txtECBouwdeel4.Width = .txtECBouwdeel1.Width
                .txtECBouwdeel5.Width = .txtECBouwdeel1.Width
                .txtECBouwdeel6.Width = .txtECBouwdeel1.Width
                .txtECBouwdeel7.Width = .txtECBouwdeel1.Width
                .txtECBouwdeel8.Width = .txtECBouwdeel1.Width
                .txtECBouwdeel9.Width = .txtECBouwdeel1.Width
                .txtECBouwdeel10.Width = .txtECBouwdeel1.Width
                .txtECBouwdeel11.Width = .txtECBouwdeel1.Width
                .txtECBouwdeel12.Width = .txtECBouwdeel1.Width

                .pnlECOpname1.Width = maxCtrlWidthRuimteBron
                .pnlECOpname2.Width = maxCtrlWidthRuimteBron
                .pnlECOpname3.Width = maxCtrlWidthRuimteBron
                .pnlECOpname4.Width = maxCtrlWidthRuimteBron
                .pnlECOpname5.Width = maxCtrlWidthRuimteBron
                .pnlECOpname6.Width = maxCtrlWidthRuimteBron
                .pnlECOpname7.Width = maxCtrlWidthRuimteBron

                .txtECOpname1.Width = .pnlECOpname1.Width - .txtECOpname1.Left - 2
                .txtECOpname2.Width = .txtECOpname1.Width
                .txtECOpname3.Width = .txtECOpname1.Width
                .txtECOpname4.Width = .txtECOpname1.Width
                .txtECOpname5.Width = .txtECOpname1.Width
                .txtECOpname6.Width = .txtECOpname1.Width
                .txtECOpname7.Width = .txtECOpname1.Width
            End If

            '----------------------------------------------------------------
            '   Scaling for sizes  .tabpageDeskresearchBronnen
            '----------------------------------------------------------------
            .lstDeskresearchbron.Width = maxCtrlWidthExpose - 80
            ' The add, edit and delete buttons share one Left, 20 px to the right of the source
            ' list. Their Top values stay as designed.
            .btnDeskresearchbronAdd.Left = .lstDeskresearchbron.Left + .lstDeskresearchbron.Width + 20
            .btnDeskresearchbronEdit.Left = .btnDeskresearchbronAdd.Left
            .btnDeskresearchbronDelete.Left = .btnDeskresearchbronAdd.Left

            '------------------------------------------------------------------------
            '   Scaling for sizes  .tabpageVooronderzoekResultaten
            '------------------------------------------------------------------------
            .txtSamenvattingVooronderzoek.Width = maxCtrlWidthExpose - 80
            .btnStandaardTekstenSamenvattingVooronderzoek.Left = .txtSamenvattingVooronderzoek.Left + .txtSamenvattingVooronderzoek.Width + 15
            .txtVooronderzoekVoldoetToel.Width = maxCtrlWidthExpose - 80
            .btnStandaardTekstenVooronderzoekVoldoetToel.Left = .txtVooronderzoekVoldoetToel.Left + .txtVooronderzoekVoldoetToel.Width + 15
            '------------------------------------------------------------------------
            '   Scaling for sizes  .tabpageVooronderzoekNotitiesAfspraken
            '------------------------------------------------------------------------
            .lstNotitiesAfspraken.Width = maxCtrlWidth - 80
            .btnNotitiesAfsprakenAdd.Left = .lstNotitiesAfspraken.Left + .lstNotitiesAfspraken.Width + 20
            .btnNotitiesAfsprakenEdit.Left = .btnNotitiesAfsprakenAdd.Left
            .btnNotitiesAfsprakenDelete.Left = .btnNotitiesAfsprakenAdd.Left
            ' The notes list fills its page height less 10 px.
            .lstNotitiesAfspraken.Height = .tabpageNotitiesAfspraken.Height - 10

            '------------------------------------------------------------------------
            '   Scaling for sizes  .tabpageDeskresearchTekeningenProject
            '------------------------------------------------------------------------
            .lstTekeningenProject.Width = maxCtrlWidth - 80
            .btnTekeningenProject.Left = .lstTekeningenProject.Left + .lstTekeningenProject.Width + 20
            ' The three drawing buttons are stacked with 5 px gaps, starting 2 px below the list's
            ' top. The graphics marker button, when shown, goes 5 px below the third.
            .btnTekeningenProject.Top = .lstTekeningenProject.Top + 2
            .btnTekeningenProjectOpen.Left = .lstTekeningenProject.Left + .lstTekeningenProject.Width + 20
            .btnTekeningenProjectOpen.Top = .btnTekeningenProject.Top + .btnTekeningenProject.Height + 5
            .btnTekeningenProjectOpenJHT.Left = .btnTekeningenProjectOpen.Left
            .btnTekeningenProjectOpenJHT.Top = .btnTekeningenProjectOpen.Top + .btnTekeningenProjectOpen.Height + 5
            .btnTekeningenProjectGraphicsMarker.Visible = False
            ' Runs only when plain marker mode is on and marker plus is off. Each project drawing
            ' is then checked for a .GDT companion file. When one carries the tag (GM+),
            ' gsFlagMarkerSub becomes "0", a message is shown once and the scan stops.
            If gsFlagMarkerPlus <> "1" Then
                If gsFlagMarker = "1" Then
                    Dim iLoop As Integer
                    Dim sLoop As Integer
                    Dim sFileProject As String
                    Dim StreamFile As FileStream
                    Dim StreamText As StreamReader
                    Dim sBuffer As String()
                    Dim iTotLines As Integer

                    gsFlagMarkerSub = "1"
                    If giNrTekeningenProject > 0 Then
                        iLoop = giNrTekeningenProject
                        ' gsTekeningenProject is read from index 1 up to giNrTekeningenProject.
                        ' Field 3 of each entry is the drawing file name inside
                        ' gsDirProjectAktueel.
                        For sLoop = 1 To iLoop
                            sFileProject = gsRALVORIAGeneral.GetField(gsTekeningenProject(sLoop), 3)
                            ' Replaces the last extension with .GDT. A name with no dot, or whose
                            ' only dot is its first character, is skipped. Example: plan.v2.pdf
                            ' becomes plan.v2.GDT.
                            If sFileProject.LastIndexOf(".") > 0 Then
                                sFileProject = sFileProject.Substring(0, sFileProject.LastIndexOf(".")) & ".GDT"
                                If File.Exists(gsDirProjectAktueel & sFileProject) Then
                                    ' Errors while opening and reading are skipped.
                                    ' FileShare.ReadWrite allows reading a file that is held open
                                    ' elsewhere.
                                    On Error Resume Next
                                    StreamFile = New FileStream(gsDirProjectAktueel & sFileProject, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                                    StreamText = New StreamReader(StreamFile, System.Text.Encoding.Default)
                                    ' The whole file is split on CR LF into lines, so a file with
                                    ' LF-only line ends stays a single element.
                                    sBuffer = Split(StreamText.ReadToEnd, vbCrLf)
                                    StreamText.Close()
                                    StreamFile.Close()
                                    On Error GoTo 0

                                    If Not IsNothing(sBuffer) Then
                                        If sBuffer.Length > 0 Then
                                            iTotLines = sBuffer.Length - 1
                                            ' Only the first line starting with "0|" is examined,
                                            ' because both branches leave the loop. The tag is
                                            ' looked for in field 2 of that line.
                                            For iLoop = 0 To iTotLines
                                                If sBuffer(iLoop).StartsWith("0|") Then
                                                    If gsRALVORIAGeneral.GetField(sBuffer(iLoop), 2).IndexOf("(GM+)") > 0 Then
                                                        MsgBox(TEKST(4133), MsgBoxStyle.Information, gsSoftwareNaam)
                                                        gsFlagMarkerSub = "0"
                                                        Exit For

                                                    Else
                                                        Exit For
                                                    End If
                                                End If
                                            Next
                                        End If
                                    End If
                                End If
                            End If
                            ' Stops checking further drawings once one has carried the tag.
                            If gsFlagMarkerSub = "0" Then
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If
            If gbMakeDataDump Then
                ToDump("FillInspectieForm E")
            End If

            ' The marker button goes below the third drawing button when gsFlagMarkerSub is still
            ' "1" or marker plus is on. In marker plus mode it also takes its image from
            ' ImageList1.
            If gsFlagMarkerSub = "1" OrElse gsFlagMarkerPlus = "1" Then
                .btnTekeningenProjectGraphicsMarker.Left = .btnTekeningenProjectOpen.Left
                .btnTekeningenProjectGraphicsMarker.Top = .btnTekeningenProjectOpenJHT.Top + .btnTekeningenProjectOpenJHT.Height + 5
                If gsFlagMarkerPlus = "1" Then
                    .btnTekeningenProjectGraphicsMarker.BackgroundImage = .ImageList1.Images("GraphicsMarkerPlus Standalone.png")
                End If
                .btnTekeningenProjectGraphicsMarker.Visible = True
            End If
            ' The drawing list fills its page less 10 px. The on-screen toolstrip item is visible
            ' only in marker plus mode.
            .lstTekeningenProject.Height = .tabpageTekeningenProject.Height - 10
            .tstrProjectTekeningenShowOnScreen.Visible = False
            If gsFlagMarkerPlus = "1" Then
                .tstrProjectTekeningenShowOnScreen.Visible = True
            End If


            '------------------------------------------------------------------------
            '   Scaling for sizes .tabpageMeldingLAVS ) 
            '------------------------------------------------------------------------

            If gsLAVSExportFlag = "1" Then
                ' LAVS fields are resized only when LAVS export is on. The communication list is
                ' maxCtrlWidth + 133 wide (201 - 68), with its view and delete buttons 5 px after
                ' it. The project number box leaves room for its import button plus 2 px.
                .txtLAVSZaaknummerProject.Width = maxCtrlWidth
                .lstLAVSCommunicatie.Width = maxCtrlWidth + 201 - 68
                .btnLAVSCommunicatieBekijken.Left = .lstLAVSCommunicatie.Left + .lstLAVSCommunicatie.Width + 5
                .btnLAVSCommunicatieVerwijder.Left = .btnLAVSCommunicatieBekijken.Left
                .txtLAVSProjectnummer.Width = maxCtrlWidth - .btnLAVSProjectnummerImporteren.Width - 2
                .btnLAVSProjectnummerImporteren.Left = .txtLAVSProjectnummer.Width + .txtLAVSProjectnummer.Left + 2
                .txtLAVSActiveringscode.Width = maxCtrlWidth
                .chkLAVSOpnemenInComplex.Width = maxCtrlWidth
            End If


            '------------------------------------------------------------------------
            '   Scaling for sizes .tabpageMijlpalen
            '------------------------------------------------------------------------
            If gsFlagMileStones = "1" Then
                ' Only when milestones are enabled does the milestone list fill the project tab,
                ' less 40 px in width and 90 px in height.
                .lstviewMileStones.Width = .tabProjectgegevens.Width - 40
                .lstviewMileStones.Height = .tabProjectgegevens.Height - 90
            End If
            '------------------------------------------------------------------------
            '   Scaling for sizes .tabpageEigenFormulier
            '------------------------------------------------------------------------
            .lstFormulier.Width = .tabpageEigenformulier.Width - 60
            ' The own-form list fills its page less 60 px in width and 50 px in height.
            .lstFormulier.Height = .tabpageEigenformulier.Height - 50

            giSavedHeigth = -1
            '------------------------------------------------------------------------
            '   Scaling for sizes .tabpageAnalyseopdrachten
            '------------------------------------------------------------------------

            .lstAnalyseopdrachten.Width = .tabpageAnalyseopdrachten.Width - 76 - .btnAnalyseopdrachtAdd.Width - 10
            .lstAnalyseopdrachten.Height = .tabpageAnalyseopdrachten.Height - 60

            .btnAnalyseopdrachtAdd.Left = .lstAnalyseopdrachten.Left + .lstAnalyseopdrachten.Width + 10
            .btnAnalyseopdrachtDelete.Left = .btnAnalyseopdrachtAdd.Left
            .btnAnalyseopdrachtReSend.Left = .btnAnalyseopdrachtAdd.Left

            ' The add, delete and resend buttons stack down from Top 39 with 7 px gaps. Delete and
            ' resend start hidden.
            .btnAnalyseopdrachtAdd.Top = 39
            .btnAnalyseopdrachtDelete.Top = .btnAnalyseopdrachtAdd.Top + .btnAnalyseopdrachtAdd.Height + 7
            .btnAnalyseopdrachtReSend.Top = .btnAnalyseopdrachtDelete.Top + .btnAnalyseopdrachtDelete.Height + 7

            .btnAnalyseopdrachtDelete.Visible = False
            .btnAnalyseopdrachtReSend.Visible = False

            '------------------------------------------------------------------------
            '   Scaling for sizes .TabPageRuimteUitslBep
            '------------------------------------------------------------------------

            .lstUitslBepZBE.Width = maxCtrlWidthRuimteBron - 100
            ' The exclusions list is 100 px narrower than the room and source width, with its edit
            ' button 20 px after it. It fills its page height less 10 px.
            .btnUitslBepZBEEdit.Left = .lstUitslBepZBE.Left + .lstUitslBepZBE.Width + 20

            .lstUitslBepZBE.Height = .TabPageRuimteUitslBep.Height - 10


            '------------------------------------------------------------------------
            '   Scaling for sizes .tabpageUsitslitingenEnBeperkingen (lstBeperkingenSep)
            '------------------------------------------------------------------------
            .lstBeperkingenSep.Width = MaxCtrlLeftOffsetInspectie - .btnBeperkingenSepEdit.Width - 10
            ' The list and its edit button, with a 10 px gap between them, together take exactly
            ' MaxCtrlLeftOffsetInspectie, so the button ends where the inventory fields end.
            .btnBeperkingenSepEdit.Left = .lstBeperkingenSep.Left + .lstBeperkingenSep.Width + 10
            .lstBeperkingenSep.Height = .tabpageUitsluitingenEnBeperkingen.Height - 10

            '------------------------------------------------------------------------
            '  Set the Screenvalues for Fields in .TabPageRuimteAlgemeen
            '------------------------------------------------------------------------
            .txtRuimteNaam.Width = maxCtrlWidthRuimteBron
            ' Room fields take maxCtrlWidthRuimteBron, which is derived from TabPageRuimte, so
            ' they end 70 px before that page's right edge.
            .txtRuimteCode.Width = maxCtrlWidthRuimteBron
            .txtRuimteOmschrijving.Width = maxCtrlWidthRuimteBron
            .txtRuimteDatumUitvoering.Width = maxCtrlWidthRuimteBron
            .cmbRuimteUitvoerendInspecteur.Width = maxCtrlWidthRuimteBron
            .txtRuimteBarcode.Width = maxCtrlWidthRuimteBron
            .txtRuimteAfmetingen.Width = maxCtrlWidthRuimteBron
            .cmbRuimteVerdieping.Width = maxCtrlWidthRuimteBron
            .txtRuimteVisueleWaarnemingen.Width = maxCtrlWidthRuimteBron - 80
            .btnStandaardtekstenRuimteVisueleWaarnemingen.Left = .txtRuimteVisueleWaarnemingen.Left + .txtRuimteVisueleWaarnemingen.Width + 15
            .txtRuimteOpmerkingen.Width = maxCtrlWidthRuimteBron

            .flowpanelRuimte.Left = 20
            Dim iWidthRuimteFoto As Short
            ' The photo panel starts at 20 and ends at the room name's right edge. Both photo
            ' buttons sit 10 px below it.
            iWidthRuimteFoto = .txtRuimteNaam.Width + .txtRuimteNaam.Left
            .flowpanelRuimte.Width = iWidthRuimteFoto
            .btnRuimteSelectFoto.Top = .flowpanelRuimte.Top + .flowpanelRuimte.Height + 10
            .btnRuimteMaakFoto.Top = .btnRuimteSelectFoto.Top


            .txtRuimteAantalruimtes.Width = maxCtrlWidthRuimteBron

            .txtRuimteVermoedenAanwezigheidVelsavia.Width = maxCtrlWidthRuimteBron
            .txtRuimteBijzondereOmstandigheden.Width = maxCtrlWidthRuimteBron
            '----------------------------------------------------------------
            '   Scaling for sizes  tabpageBronAlgemeen
            '----------------------------------------------------------------
            .txtBronNaam.Width = maxCtrlWidthRuimteBron
            .txtBronBronnummer.Width = maxCtrlWidthRuimteBron
            .txtBronCodeOverzicht.Width = maxCtrlWidthRuimteBron
            .txtBronOmschrijving.Width = maxCtrlWidthRuimteBron
            .txtBronBouwjaar.Width = maxCtrlWidthRuimteBron
            .txtBronBarcode.Width = maxCtrlWidthRuimteBron
            .cmbBronVerdieping.Width = maxCtrlWidthRuimteBron
            .txtBronUitvoering.Width = maxCtrlWidthRuimteBron

            Dim iMinWidthRight As Integer = 60
            .chlbBronUitvoerendInspecteur.Width = .tabpageBronAlgemeen.Width - .chlbBronUitvoerendInspecteur.Left - iMinWidthRight
            .chlbBronUitvoerendInspecteur.Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top

            .cmbBronHoofdgroep.Width = maxCtrlWidthRuimteBron
            .cmbBronAspekt.Width = maxCtrlWidthRuimteBron
            .cmbBronFunctie.Width = maxCtrlWidthRuimteBron
            .cmbBronInspecteerbaarReden.Width = maxCtrlWidthRuimteBron
            .cmbBronMeerVelsaviaVemoedRedenNee.Width = maxCtrlWidthRuimteBron
            .txtBronHoeveelheidMateriaal.Width = maxCtrlWidthRuimteBron
            ' The quantity row uses fixed widths: 51 px for count and amount, 140 px for the unit
            ' and 160 px for the method.
            .txtBronHoevNumAantal.Width = 51
            .txtBronHoevNumHoeveelheid.Width = 51
            .cmbBronHoevNumEenheid.Width = 140
            .cmbBronHoeveelheidMethode.Width = 160
            ' The old-value label starts 3 px after the unit combo. It is sized to end at
            ' txtBronHoevNumAantal.Left + maxCtrlWidth - 40, whatever its start.
            .lblBronHoevOudeWaarde.Left = .cmbBronHoevNumEenheid.Left + .cmbBronHoevNumEenheid.Width + 3
            .lblBronHoevOudeWaarde.Width = maxCtrlWidth - 40 - (.lblBronHoevOudeWaarde.Left - .txtBronHoevNumAantal.Left)
            .cmbBronTypeVelsavia.Width = maxCtrlWidthRuimteBron
            .cmbBronSoortVelsavia.Width = maxCtrlWidthRuimteBron
            .cmbBronBereikbaarheid.Width = maxCtrlWidthRuimteBron
            .cmbBronBevestiging.Width = maxCtrlWidthRuimteBron
            .cmbBronOppervlakteStructuur.Width = maxCtrlWidthRuimteBron
            .cmbBronConditieOppervlakte.Width = maxCtrlWidthRuimteBron
            .lblRisicobeoordelingBRL.Width = maxCtrlWidthRuimteBron
            .cmbBronRisicoKlasse.Width = 66
            .cmbBronRisicoKlasse2.Width = .cmbBronRisicoKlasse.Width
            ' The risk class combos are 66 px wide and right-aligned 62 px from the advice page's
            ' edge, with their label 2 px to the left. The removal-method combo stretches up to 5
            ' px before that label. Example: a 900 px page, an 80 px label and a method combo at
            ' Left 200 put the combo at 772 and the label at 690, and make the method combo 485
            ' wide.
            .cmbBronRisicoKlasse.Left = .tabpageBronAdvies.Width - .cmbBronRisicoKlasse.Width - 62
            .lblBronRisicoKlasse.Left = .cmbBronRisicoKlasse.Left - .lblBronRisicoKlasse.Width - 2
            .cmbBronRisicoKlasse.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            .lblBronRisicoKlasse.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            .cmbBronVerwijdermethode.Width = .lblBronRisicoKlasse.Left - .cmbBronVerwijdermethode.Left - 5
            .cmbBronVerwijdermethode.Anchor = AnchorStyles.Right Or AnchorStyles.Top Or AnchorStyles.Left

            ' The second risk class and removal-method pair copies the first pair's positions and
            ' width, so it must follow those assignments.
            .cmbBronRisicoKlasse2.Left = .cmbBronRisicoKlasse.Left
            .lblBronRisicoKlasse2.Left = .lblBronRisicoKlasse.Left
            .cmbBronRisicoKlasse2.Anchor = AnchorStyles.Right Or AnchorStyles.Top
            .lblBronRisicoKlasse2.Anchor = AnchorStyles.Right Or AnchorStyles.Top
            .cmbBronVerwijdermethode2.Width = .cmbBronVerwijdermethode.Width
            .cmbBronVerwijdermethode2.Anchor = AnchorStyles.Right Or AnchorStyles.Top Or AnchorStyles.Left

            .cmbAanpakVervolg.Width = maxCtrlWidthRuimteBron

            ' Remediation and area texts have the same shape: 80 px narrower than the room and
            ' source width, with their button 15 px after them.
            .txtBronSaneringsurgentieToelichting.Width = maxCtrlWidthRuimteBron - 80
            .btnStandaardtekstenBronSaneringsurgentieToelichting.Left = .txtBronSaneringsurgentieToelichting.Left + _
                    .txtBronSaneringsurgentieToelichting.Width + 15

            .txtBronAfTeBakenenGebied.Width = maxCtrlWidthRuimteBron - 80
            .btnStandaardtekstenBronAfTeBakenenGebied.Left = .txtBronAfTeBakenenGebied.Left + .txtBronAfTeBakenenGebied.Width + 15

            .cmbBronSaneringsurgentie.Width = maxCtrlWidthRuimteBron

            .lstPotentieelRisicovolMaatregelen.Width = maxCtrlWidthRuimteBron

            If gbMakeDataDump Then
                ToDump("FillInspectieForm F")
            End If

            ' Anchored left and right, the remark field and its right-anchored button keep their
            ' spacing when the window is resized.
            .txtBronOpmerkingen.Width = maxCtrlWidthRuimteBron - 80
            .btnStandaardtekstenBronOpmerking.Left = .txtBronOpmerkingen.Left + .txtBronOpmerkingen.Width + 15
            .txtBronOpmerkingen.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            .btnStandaardtekstenBronOpmerking.Anchor = AnchorStyles.Top Or AnchorStyles.Right

            .txtMonsterRedenNietBemonsterd.Width = maxCtrlWidthRuimteBron - 80
            .btnStandaardtekstenMonsterRedenNietBemonsterd.Left = .txtMonsterRedenNietBemonsterd.Left + .txtMonsterRedenNietBemonsterd.Width + 15

            .txtBronDestructief.Width = maxCtrlWidthRuimteBron - 80
            .btnStandaardtekstenBronDestructiefWerken.Left = .txtBronOpmerkingen.Left + .txtBronOpmerkingen.Width + 15

            .txtBronECRemediationExplanation.Width = maxCtrlWidthRuimteBron - 80
            .btnStandaardtekstenBronECRemediationExplanation.Left = .txtBronECRemediationExplanation.Left + .txtBronECRemediationExplanation.Width + 15
            'tabpageMonsters
            .dgvBronMonsters.Visible = True
            ' Any input method other than "0" makes the sample grid 148 px wider than the room and
            ' source width and shows the add button 15 px to its right. Method "0" makes the grid
            ' 218 px wider and hides both add buttons.
            If gsMonsterinvoerMethode <> "0" Then
                .dgvBronMonsters.Width = maxCtrlWidthRuimteBron + 228 - 80

                .btnBronMonstersAdd.Left = .dgvBronMonsters.Left + .dgvBronMonsters.Width + 15
                .btnBronMonstersAdd.Top = .dgvBronMonsters.Top
                .btnBronMonstersAdd.Visible = True
                .btnBronMonstersAddByScanningBarcodes.Visible = False
                ' The scan button appears only when barcodes are enabled and the ini key is not
                ' "0". A missing key counts as "1", and writing "1" back means the key is present
                ' in the file afterwards.
                If gsFlagBarcode = "1" Then
                    Dim sTekst As String = IniFileShowHide.GetString("BarcodeButtonAddByScanning", "Show", "1")
                    If sTekst <> "0" Then
                        .btnBronMonstersAddByScanningBarcodes.Left = .btnBronMonstersAdd.Left
                        .btnBronMonstersAddByScanningBarcodes.Top = .btnBronMonstersAdd.Top + .btnBronMonstersAdd.Height + 10
                        .btnBronMonstersAddByScanningBarcodes.Visible = True
                        IniFileShowHide.WriteString("BarcodeButtonAddByScanning", "Show", "1")
                    End If
                End If
            Else
                .dgvBronMonsters.Width = maxCtrlWidthRuimteBron + 228 - 10
                .btnBronMonstersAdd.Visible = False
                .btnBronMonstersAddByScanningBarcodes.Visible = False
            End If

            .flowpanelBron.Left = 20
            ' The source and project photo panels have a fixed width of 808, with their two photo
            ' buttons 10 px below.
            .flowpanelBron.Width = 808

            .btnBronSelectFoto.Top = .flowpanelBron.Top + .flowpanelBron.Height + 10
            .btnBronMaakFoto.Top = .btnBronSelectFoto.Top

            If gbMakeDataDump Then
                ToDump("FillInspectieForm G")
            End If

            ' When gsButtonFotosNietTonen is "1", an exchange photo folder is set and preparation
            ' mode is off, only the select buttons are placed, right-aligned to the room and
            ' source fields. Otherwise the take-photo buttons are right-aligned and each select
            ' button sits 10 px to their left.
            If gsButtonFotosNietTonen = "1" And gsDirUitwisselmapFotos <> "" And Not gbModusVoorbereiding Then
                .btnProjectSelectFoto.Left = maxCtrlWidthRuimte + 100
                .btnRuimteSelectFoto.Left = maxCtrlWidthRuimteBron + .txtRuimteNaam.Left - .btnRuimteSelectFoto.Width
                .btnBronSelectFoto.Left = maxCtrlWidthRuimteBron + .txtBronNaam.Left - .btnBronSelectFoto.Width

            Else
                .btnProjectMaakFoto.Left = maxCtrlWidthRuimte + 100
                .btnProjectSelectFoto.Left = .btnProjectMaakFoto.Left - .btnProjectSelectFoto.Width - 10
                .btnRuimteMaakFoto.Left = maxCtrlWidthRuimteBron + .txtRuimteNaam.Left - .btnRuimteMaakFoto.Width
                .btnRuimteSelectFoto.Left = .btnRuimteMaakFoto.Left - .btnRuimteSelectFoto.Width - 10
                .btnBronMaakFoto.Left = maxCtrlWidthRuimteBron + .txtBronNaam.Left - .btnBronMaakFoto.Width
                .btnBronSelectFoto.Left = .btnBronMaakFoto.Left - .btnBronSelectFoto.Width - 10

            End If
            .flowpanelProject.Left = 20
            .flowpanelProject.Width = 808
            .btnProjectSelectFoto.Top = .flowpanelProject.Top + .flowpanelProject.Height + 10
            .btnProjectMaakFoto.Top = .btnProjectSelectFoto.Top


            ' The add-source button sits 18 px left of the save button, and add-room sits 50 px
            ' left of cancel.
            .btnBronToevoegen.Left = .btnOpslaan.Left - .btnBronToevoegen.Width - 18

            .btnRuimteAdd.Left = .btnCancel.Left - 50

            ' Drops are accepted on the per-address page only when the photo panel is moved onto
            ' it below.
            .tabpageBronPerAddress.AllowDrop = False
            ' In complex mode without basis sources, several controls move from the general and
            ' characteristics pages to the per-address page, and that page loses its caption:
            ' inspector, execution, quantity, reachability, fixing and photo controls.
            ' Controls.Add re-parents each control, so the sizes set above carry over.
            If gbComplex And gbComplexBasisBronnen <> "1" Then
                .tabpageBronPerAddress.Text = ""
                .tabpageBronPerAddress.Controls.Add(.lblBronUitvoerendInspecteur)
                .tabpageBronPerAddress.Controls.Add(.chlbBronUitvoerendInspecteur)
                .tabpageBronPerAddress.Controls.Add(.lblBronUitvoering)
                .tabpageBronPerAddress.Controls.Add(.txtBronUitvoering)
                If gbComplexBasisBronnen <> "1" Then
                    .tabpageBronAlgemeen.Controls.Remove(.lblBronUitvoerendInspecteur)
                    .tabpageBronAlgemeen.Controls.Remove(.chlbBronUitvoerendInspecteur)
                    .tabpageBronAlgemeen.Controls.Remove(.lblBronUitvoering)
                    .tabpageBronAlgemeen.Controls.Remove(.txtBronUitvoering)
                End If

                .tabpageBronPerAddress.Controls.Add(.lblBronHoev)
                .tabpageBronPerAddress.Controls.Add(.lblBronHoev1)
                .tabpageBronPerAddress.Controls.Add(.lblBronHoevOudeWaarde)
                .tabpageBronPerAddress.Controls.Add(.txtBronHoevNumAantal)
                .tabpageBronPerAddress.Controls.Add(.txtBronHoevNumHoeveelheid)
                .tabpageBronPerAddress.Controls.Add(.cmbBronHoevNumEenheid)
                .tabpageBronPerAddress.Controls.Add(.cmbBronHoeveelheidMethode)
                .tabpageBronPerAddress.Controls.Add(.lblBronHoeveelheidMethode)
                ' Bringing these two to the front keeps them above overlapping controls on the new
                ' page.
                .cmbBronHoeveelheidMethode.BringToFront()
                .lblBronHoeveelheidMethode.BringToFront()
                .tabpageBronPerAddress.Controls.Add(.lblBronBereikbaarheid)
                .tabpageBronPerAddress.Controls.Add(.cmbBronBereikbaarheid)
                .tabpageBronPerAddress.Controls.Add(.lblBronBevestiging)
                .tabpageBronPerAddress.Controls.Add(.cmbBronBevestiging)
                If gbComplexBasisBronnen <> "1" Then
                    .tabpageBronKenmerken.Controls.Remove(.lblBronHoev)
                    .tabpageBronKenmerken.Controls.Remove(.lblBronHoev1)
                    .tabpageBronKenmerken.Controls.Remove(.txtBronHoevNumAantal)
                    .tabpageBronKenmerken.Controls.Remove(.txtBronHoevNumHoeveelheid)
                    .tabpageBronKenmerken.Controls.Remove(.cmbBronHoevNumEenheid)
                    .tabpageBronKenmerken.Controls.Remove(.cmbBronHoeveelheidMethode)
                    .tabpageBronKenmerken.Controls.Remove(.lblBronHoeveelheidMethode)
                    .tabpageBronKenmerken.Controls.Remove(.lblBronBereikbaarheid)
                    .tabpageBronKenmerken.Controls.Remove(.cmbBronBereikbaarheid)
                    .tabpageBronKenmerken.Controls.Remove(.lblBronBevestiging)
                    .tabpageBronKenmerken.Controls.Remove(.cmbBronBevestiging)
                End If

                .tabpageBronPerAddress.Controls.Add(.lblBronAfbeelding)
                .tabpageBronPerAddress.Controls.Add(.flowpanelBron)
                .tabpageBronPerAddress.AllowDrop = True

                .tabpageBronPerAddress.Controls.Add(.btnBronMaakFoto)
                .tabpageBronPerAddress.Controls.Add(.btnBronSelectFoto)
                If gbComplexBasisBronnen <> "1" Then
                    .tabpageBronKenmerken.Controls.Remove(.lblBronAfbeelding)
                    .tabpageBronKenmerken.Controls.Remove(.flowpanelBron)
                    .tabpageBronKenmerken.Controls.Remove(.btnBronMaakFoto)
                    .tabpageBronKenmerken.Controls.Remove(.btnBronSelectFoto)
                End If
            End If
            If gbMakeDataDump Then
                ToDump("FillInspectieForm H")
            End If

            If gsVoortgangOpenenProject = "1" Then
                AddVoortgang(TEKST(2870), Formvoortgang) '"Leesscherm wordt aangepast..."
                System.Threading.Thread.Sleep(50)
            End If

            ' Only main groups whose mode entry is "1" are offered, from the 1-based arrays up to
            ' giNrHoofdgroepAspecten. The aspect combo starts empty.
            With .cmbBronHoofdgroep
                .Items.Clear()
                If giNrHoofdgroepAspecten > 0 Then
                    For i As Integer = 1 To giNrHoofdgroepAspecten
                        If gsHoofdgroepAspectenMODE(i) = "1" Then
                            .Items.Add(gsHoofdgroepAspecten(i))

                        End If
                    Next
                End If
            End With
            .cmbBronAspekt.Items.Clear()

            ' All inspectors, including those out of service, are offered per room. The per-source
            ' checklist below is filled the same way.
            With .cmbRuimteUitvoerendInspecteur
                .Items.Clear()
                If giNrInspecteurs > 0 Then
                    For i As Integer = 1 To giNrInspecteurs
                        .Items.Add(gsInspecteurs(i))
                    Next
                End If
            End With
            ' When there are inspectors and lsSelectInspectorSourceOfList is not "0", the room
            ' combo's context menu is replaced by ctxNone. The checklist always gets ctxNone.
            If .cmbRuimteUitvoerendInspecteur.Items.Count > 0 Then
                If gsRALVORIAAlgemeen.lsSelectInspectorSourceOfList <> "0" Then
                    .cmbRuimteUitvoerendInspecteur.ContextMenuStrip = .ctxNone
                End If
            End If

            With .chlbBronUitvoerendInspecteur
                .Items.Clear()
                If giNrInspecteurs > 0 Then
                    For i As Integer = 1 To giNrInspecteurs
                        .Items.Add(gsInspecteurs(i))
                    Next
                End If
            End With
            .chlbBronUitvoerendInspecteur.ContextMenuStrip = .ctxNone

            ' Planning offers only inspectors whose out-of-service entry is not "1". The technical
            ' responsible combos use the same filter.
            With .lstPlanningUitvoerenDoor
                .Items.Clear()
                If giNrInspecteurs > 0 Then
                    Dim idx As Integer
                    Dim sTmp As String
                    For i As Integer = 1 To giNrInspecteurs
                        If gsInspecteursUitDienst(i) <> "1" Then
                            sTmp = ""
                            idx = .Items.Add(gsInspecteurs(i))
                        End If
                    Next
                End If
            End With


            Dim sTitle As String
            ' A name set under General/TechnischeVerandwoordelijke in IniFileVelsaviaIni replaces
            ' the inspector list in both responsible combos with that single entry.
            sTitle = IniFileVelsaviaIni.GetAppSetting("General", "TechnischeVerandwoordelijke", "")
            If Not String.IsNullOrEmpty(sTitle) Then
                .cmbTechVerantwoordelijke.Items.Clear()
                .cmbTechVerantwoordelijke.Items.Add(sTitle)
                .cmbTechVerantwoordelijke1.Items.Clear()
                .cmbTechVerantwoordelijke1.Items.Add(sTitle)

            Else
                With .cmbTechVerantwoordelijke
                    .Items.Clear()
                    If giNrInspecteurs > 0 Then
                        For i As Integer = 1 To giNrInspecteurs
                            If gsInspecteursUitDienst(i) <> "1" Then
                                .Items.Add(gsInspecteurs(i))
                            End If
                        Next
                    End If
                End With

                With .cmbTechVerantwoordelijke1
                    .Items.Clear()
                    If giNrInspecteurs > 0 Then
                        For i As Integer = 1 To giNrInspecteurs
                            If gsInspecteursUitDienst(i) <> "1" Then
                                .Items.Add(gsInspecteurs(i))
                            End If
                        Next
                    End If
                End With
            End If
            If gbMakeDataDump Then
                ToDump("FillInspectieForm I")
            End If


            '{ -------------------------------------------------------------------------------------------------
            '   Lees bestanden voor Combo-Box vulling
            '--------------------------------------------------------------------------------------------------
            With .cmbBronTypeVelsavia.Items
                .Clear()
                'Als Centraal bestand 'TYPEASB.DAT' NIET aanwezig is, maar bestand  'TypeVelsavia.DAT' WEL aanwezig is 
                'en het bestand 'TYPEASB.DAT' wel aanwezig is op de labocentrale , kopieer dan ineens naar 'TypeVelsavia.DAT'
                If (Not File.Exists(gsDirConfigCentraal & "TypeVelsavia.DAT")) _
                   AndAlso (Not File.Exists(gsDirConfig & "TypeVelsavia.DAT")) _
                   AndAlso (File.Exists(gsDirConfigCentraal & "TYPEASB.DAT") _
                        Or File.Exists(gsDirConfig & "TYPEASB.DAT")) Then

                    ' This conversion runs when neither config folder has TypeVelsavia.DAT but one
                    ' has TYPEASB.DAT. It writes a central TypeVelsavia.DAT holding seven standard
                    ' types followed by every non-blank TYPEASB.DAT line. The next block deletes
                    ' TYPEASB.DAT once a type file exists.
                    Dim astrContent As String()
                    Dim iTotLines As Integer
                    Dim iLoop As Integer

                    Dim StreamFileIn As FileStream
                    Dim StreamTextIn As StreamReader
                    Dim StreamFileOut As FileStream
                    Dim StreamTextOut As StreamWriter

                    ' Each error up to the On Error GoTo 0 below is skipped, and execution goes on
                    ' with the next statement.
                    On Error Resume Next 'Volgende regel mag niet falen!
                    StreamFileIn = New FileStream(CheckCfgMap("TYPEASB.DAT"), FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    StreamTextIn = New StreamReader(StreamFileIn, System.Text.Encoding.Default)
                    astrContent = Split(StreamTextIn.ReadToEnd, vbCrLf)
                    StreamTextIn.Close()
                    StreamFileIn.Close()

                    ' FileMode.Create overwrites any existing central TypeVelsavia.DAT.
                    StreamFileOut = New FileStream(gsDirConfigCentraal & "TypeVelsavia.DAT", FileMode.Create)
                    StreamTextOut = New StreamWriter(StreamFileOut, System.Text.Encoding.Default)
                    'Eerste deel is schrijven standaard waarden van TypeVelsavia.Dat, welke nog ontbreken
                    StreamTextOut.WriteLine("Spuitasbest")
                    StreamTextOut.WriteLine("Asbestkoord")
                    StreamTextOut.WriteLine("Asbesthoudend stucwerk")
                    StreamTextOut.WriteLine("Brandwerende platen")
                    StreamTextOut.WriteLine("Asbestkarton")
                    StreamTextOut.WriteLine("Asbestcement producten")
                    StreamTextOut.WriteLine("Asbestcement golfplaten")

                    'Kopieer bestand TYPEASB.DAT erbij... precies dezelfde regels
                    If Not IsNothing(astrContent) AndAlso astrContent.Count > 0 Then
                        iTotLines = astrContent.Count - 1
                        For iLoop = 0 To iTotLines
                            If Not IsNothing(astrContent(iLoop)) AndAlso astrContent(iLoop).Trim <> "" Then
                                StreamTextOut.WriteLine(astrContent(iLoop))
                            End If
                        Next
                    End If

                    StreamTextOut.Close()

                    On Error GoTo 0
                End If
                ' The investigation plan's own file is used only if it exists in the central
                ' config folder. Otherwise the default name is used. The same rule applies to the
                ' Aanleiding, SoortVelsavia and surface lists below.
                Dim sCfgFile As String = "TypeVelsavia.DAT"
                If giInvestigationPlanSelected > -1 Then
                    If gsInvestigationPlan(giInvestigationPlanSelected).TypeVelsaviaFile <> "" Then
                        sLine = gsInvestigationPlan(giInvestigationPlanSelected).TypeVelsaviaFile
                        If File.Exists(gsDirConfigCentraal & sLine) Then
                            sCfgFile = sLine
                        End If
                    End If
                End If
                ' When a type file exists, any TYPEASB.DAT in either folder is deleted (errors
                ' ignored). Each non-empty line then adds its field 1 as a type. A type whose
                ' field 4 is non-empty is also stored in GSVelsaviaTypeMessagesDict with that
                ' text, and the dictionary is cleared first so it holds only this read.
                If File.Exists(gsDirConfigCentraal & sCfgFile) _
                        Or File.Exists(gsDirConfig & sCfgFile) Then
                    'TheVelsaviaType
                    On Error Resume Next
                    If File.Exists(gsDirConfig & "TYPEASB.DAT") Then
                        File.Delete(gsDirConfig & "TYPEASB.DAT")
                    End If
                    If File.Exists(gsDirConfigCentraal & "TYPEASB.DAT") Then
                        File.Delete(gsDirConfigCentraal & "TYPEASB.DAT")
                    End If
                    On Error GoTo 0
                    iErr = 0
                    ' FreeFile returns the next unused file number. Each block takes a fresh one
                    ' and closes it before the next, so nrFile2 is reused throughout.
                    nrFile2 = FreeFile()
                    On Error GoTo ErrorHandlerIegnore
                    Dim sDesc4 As String = ""
                    GSVelsaviaTypeMessagesDict.Clear()
                    FileOpen(nrFile2, CheckCfgMap(sCfgFile), OpenMode.Input)
                    While Not EOF(nrFile2)
                        sLine = ""
                        On Error Resume Next
                        ' LineInput errors are skipped one line at a time, and the handler is
                        ' switched off again right after. A failure in the steps that follow is
                        ' therefore raised to the caller instead of being ignored.
                        sLine = LineInput(nrFile2)
                        On Error GoTo 0
                        If sLine <> "" Then
                            .Add(gsRALVORIAGeneral.GetField(sLine, 1))
                            sDesc4 = gsRALVORIAGeneral.GetField(sLine, 4)
                            'Als er in 'TypeVelsavia.Dat' een omschrijving in veld 4 aanwezig is, dan de VelsaviaType onthouden in de dictonairy 'GSVelsaviaTypeMessagesDict' 
                            ' samen met de boodschap die in veld 4 van TypeVelsavia.dat staat.
                            If Not String.IsNullOrEmpty(sDesc4) Then
                                ' Dictionary.Add raises ArgumentException when the same field 1
                                ' appears twice with a field 4 text. With the handler off at this
                                ' point, that error leaves the function.
                                GSVelsaviaTypeMessagesDict.Add(gsRALVORIAGeneral.GetField(sLine, 1), sDesc4)
                            End If
                        End If
                    End While
                    On Error Resume Next
                    FileClose(nrFile2)
                    On Error GoTo 0
                Else
                    ' Without a type file, the seven standard types are listed, followed by the
                    ' complete lines of TYPEASB.DAT when it exists. Those lines are not split into
                    ' fields.
                    .Add("Spuitasbest")
                    .Add("Asbestkoord")
                    .Add("Asbesthoudend stucwerk")
                    .Add("Brandwerende platen")
                    .Add("Asbestkarton")
                    .Add("Asbestcement producten")
                    .Add("Asbestcement golfplaten")

                    If File.Exists(gsDirConfigCentraal & "TYPEASB.DAT") _
                        Or File.Exists(gsDirConfig & "TYPEASB.DAT") Then

                        iErr = 0
                        nrFile2 = FreeFile()
                        On Error GoTo ErrorHandlerIegnore
                        FileOpen(nrFile2, CheckCfgMap("TYPEASB.DAT"), OpenMode.Input)
                        While Not EOF(nrFile2)
                            sLine = ""
                            On Error Resume Next
                            sLine = LineInput(nrFile2)
                            On Error GoTo 0
                            If sLine <> "" Then
                                .Add(sLine)
                            End If
                        End While
                        On Error Resume Next
                        FileClose(nrFile2)
                        On Error GoTo 0
                    End If
                End If
            End With

            '----------------------------------------------------------------
            '   Set Comboboxes for .tabpageBronAlgemeen
            '----------------------------------------------------------------
            gsRALVORIAAsbestos.DoelRapportLoadListbox(.lstDoelRapport, giInvestigationPlanSelected, _
                                                giNrInvestigationPlans, gsInvestigationPlan, False)

            gsRALVORIAAsbestos.OmvangLoadListbox(.lstOmvang, giInvestigationPlanSelected, _
                                                giNrInvestigationPlans, gsInvestigationPlan, False)
            'Als er een Aanleiding-bestand is opgegeven in het OnderzoeksPlan, vul die combo dan met dit bestand.
            With .cmbAanleiding.Items
                .Clear()
                Dim sCfgFile As String = "AANLEIDING.DAT"
                If giInvestigationPlanSelected > -1 Then
                    If gsInvestigationPlan(giInvestigationPlanSelected).AanleidingFile <> "" Then
                        sLine = gsInvestigationPlan(giInvestigationPlanSelected).AanleidingFile
                        If File.Exists(gsDirConfigCentraal & sLine) Then
                            sCfgFile = sLine
                        End If
                    End If
                End If

                ' Each non-empty line is added whole, with no field splitting. Without the file,
                ' the combo stays empty.
                If File.Exists(gsDirConfigCentraal & sCfgFile) _
                        Or File.Exists(gsDirConfig & sCfgFile) Then
                    'TheAanleiding
                    iErr = 0
                    nrFile2 = FreeFile()
                    On Error GoTo ErrorHandlerIegnore
                    FileOpen(nrFile2, CheckCfgMap(sCfgFile), OpenMode.Input)
                    While Not EOF(nrFile2)
                        sLine = ""
                        On Error Resume Next
                        sLine = LineInput(nrFile2)
                        On Error GoTo 0
                        If sLine <> "" Then
                            .Add(sLine)
                        End If
                    End While
                    On Error Resume Next
                    FileClose(nrFile2)
                    On Error GoTo 0
                End If

            End With
            If gbMakeDataDump Then
                ToDump("FillInspectieForm J")
            End If

            With .cmbBronBereikbaarheid.Items
                .Clear()
                If File.Exists(gsDirConfigCentraal & "BEREIK.DAT") _
                        Or File.Exists(gsDirConfig & "BEREIK.DAT") Then
                    'TheBereikbaarheid
                    iErr = 0
                    nrFile2 = FreeFile()
                    On Error GoTo ErrorHandlerIegnore
                    FileOpen(nrFile2, CheckCfgMap("BEREIK.DAT"), OpenMode.Input)
                    While Not EOF(nrFile2)
                        sLine = ""
                        On Error Resume Next
                        sLine = LineInput(nrFile2)
                        On Error GoTo 0
                        If sLine <> "" Then
                            .Add(sLine)
                        End If
                    End While
                    On Error Resume Next
                    FileClose(nrFile2)
                    On Error GoTo 0
                End If
                'Even kijken of de tekst "Goed bereikbaar" reeds voorkomt in de list van de Bereikbaarheid-Combobox.
                Dim bToevoegen As Boolean = True
                Dim iNr As Integer
                ' Checks case-insensitively whether the standard entry is already listed. Example:
                ' a file holding "goed bereikbaar" keeps "Goed bereikbaar" from being added again,
                ' while "Slecht bereikbaar" is still appended at the end. A missing or empty file
                ' yields exactly these two entries.
                If .Count > 0 Then
                    iNr = .Count
                    For i As Integer = 1 To iNr
                        'We gebruiken ToLower() om eventuele verschillen in hoofd/kleine letters te negeren.
                        If .Item(i - 1).ToString.ToLower = "Goed bereikbaar".ToLower Then
                            bToevoegen = False
                        End If
                    Next
                End If
                If bToevoegen Then .Add("Goed bereikbaar")

                'Even kijken of de tekst "Slecht bereikbaar" reeds voorkomt in de list van de Bereikbaarheid-Combobox.
                bToevoegen = True
                If .Count > 0 Then
                    iNr = .Count
                    For i As Integer = 1 To iNr
                        'We gebruiken ToLower() om eventuele verschillen in hoofd/kleine letters te negeren.
                        If .Item(i - 1).ToString.ToLower = "Slecht bereikbaar".ToLower Then
                            bToevoegen = False
                        End If
                    Next
                End If
                If bToevoegen Then .Add("Slecht bereikbaar")

            End With

            With .cmbBronBevestiging.Items
                .Clear()
                ' Fixing and remediation urgency entries come whole from BEVEST.DAT and
                ' SANURG.DAT. Either combo stays empty when its file is missing.
                If File.Exists(gsDirConfigCentraal & "BEVEST.DAT") _
                        Or File.Exists(gsDirConfig & "BEVEST.DAT") Then
                    'TheBevestiging
                    iErr = 0
                    nrFile2 = FreeFile()
                    On Error GoTo ErrorHandlerIegnore
                    FileOpen(nrFile2, CheckCfgMap("BEVEST.DAT"), OpenMode.Input)
                    While Not EOF(nrFile2)
                        sLine = ""
                        On Error Resume Next
                        sLine = LineInput(nrFile2)
                        On Error GoTo 0
                        If sLine <> "" Then
                            .Add(sLine)
                        End If
                    End While
                    On Error Resume Next
                    FileClose(nrFile2)
                    On Error GoTo 0
                End If
            End With
            If gbMakeDataDump Then
                ToDump("FillInspectieForm J")
            End If

            With .cmbBronSaneringsurgentie.Items
                .Clear()
                If File.Exists(gsDirConfigCentraal & "SANURG.DAT") _
                        Or File.Exists(gsDirConfig & "SANURG.DAT") Then
                    'TheSanurg
                    iErr = 0
                    nrFile2 = FreeFile()
                    On Error GoTo ErrorHandlerIegnore
                    FileOpen(nrFile2, CheckCfgMap("SANURG.DAT"), OpenMode.Input)
                    While Not EOF(nrFile2)
                        sLine = ""
                        On Error Resume Next
                        sLine = LineInput(nrFile2)
                        On Error GoTo 0
                        If sLine <> "" Then
                            .Add(sLine)
                        End If
                    End While
                    On Error Resume Next
                    FileClose(nrFile2)
                    On Error GoTo 0
                End If
            End With

            '----------------------------------------------------------------
            '   Set Comboboxes for .tabpageBronKenmerken
            '----------------------------------------------------------------
            With .cmbBronSoortVelsavia.Items
                ' Only field 1 of each line is listed. With the file in neither folder, the combo
                ' gets two built-in entries.
                Dim sCfgFile As String = "SoortVelsavia.dat"
                If giInvestigationPlanSelected > -1 Then
                    If gsInvestigationPlan(giInvestigationPlanSelected).SoortVelsaviaFile <> "" Then
                        sLine = gsInvestigationPlan(giInvestigationPlanSelected).SoortVelsaviaFile
                        If File.Exists(gsDirConfigCentraal & sLine) Then
                            sCfgFile = sLine
                        End If
                    End If
                End If
                .Clear()
                If File.Exists(gsDirConfigCentraal & sCfgFile) _
                        Or File.Exists(gsDirConfig & sCfgFile) Then
                    'TheSoortVelsavia
                    iErr = 0
                    nrFile2 = FreeFile()
                    On Error GoTo ErrorHandlerIegnore
                    FileOpen(nrFile2, CheckCfgMap(sCfgFile), OpenMode.Input)
                    While Not EOF(nrFile2)
                        sLine = ""
                        On Error Resume Next
                        sLine = LineInput(nrFile2)
                        On Error GoTo 0
                        If sLine <> "" Then
                            .Add(gsRALVORIAGeneral.GetField(sLine, 1))
                        End If
                    End While
                    On Error Resume Next
                    FileClose(nrFile2)
                    On Error GoTo 0
                Else
                    .Add("Amfibool")
                    .Add("Serpentijn")
                End If
            End With

            With .cmbBronOppervlakteStructuur.Items
                Dim sCfgFile As String
                sCfgFile = "OppervlakteStructuur.dat"
                If giInvestigationPlanSelected > -1 Then
                    If gsInvestigationPlan(giInvestigationPlanSelected).OppervlakteStructuurFile <> "" Then
                        sLine = gsInvestigationPlan(giInvestigationPlanSelected).OppervlakteStructuurFile
                        If File.Exists(gsDirConfigCentraal & sLine) Then
                            sCfgFile = sLine
                        End If
                    End If
                End If
                .Clear()
                ' Field 1 of each line is listed. Without a file, three built-in structures are
                ' used.
                If File.Exists(gsDirConfigCentraal & sCfgFile) _
                        Or File.Exists(gsDirConfig & sCfgFile) Then
                    'TheOppervlakteStructuur
                    iErr = 0
                    nrFile2 = FreeFile()
                    On Error GoTo ErrorHandlerIegnore
                    FileOpen(nrFile2, CheckCfgMap(sCfgFile), OpenMode.Input)
                    While Not EOF(nrFile2)
                        sLine = ""
                        On Error Resume Next
                        sLine = LineInput(nrFile2)
                        On Error GoTo 0
                        If sLine <> "" Then
                            .Add(gsRALVORIAGeneral.GetField(sLine, 1))
                        End If
                    End While
                    On Error Resume Next
                    FileClose(nrFile2)
                    On Error GoTo 0
                Else
                    .Add("Open vezelstructuur")
                    .Add("Gesloten vezelstructuur, maar niet volledig afgeschermd")
                    .Add("Afgeschermd dicht oppervlak door niet asbesthoudend constructie-onderdeel van het gebouw")
                End If
            End With

            With .cmbBronConditieOppervlakte.Items
                Dim sCfgFile As String
                sCfgFile = "OppervlakteConditie.dat"
                If giInvestigationPlanSelected > -1 Then
                    If gsInvestigationPlan(giInvestigationPlanSelected).OppervlakteConditieFile <> "" Then
                        sLine = gsInvestigationPlan(giInvestigationPlanSelected).OppervlakteConditieFile
                        If File.Exists(gsDirConfigCentraal & sLine) Then
                            sCfgFile = sLine
                        End If
                    End If
                End If
                .Clear()
                ' Field 1 of each line is listed. Without a file, three built-in conditions are
                ' used.
                If File.Exists(gsDirConfigCentraal & sCfgFile) _
                        Or File.Exists(gsDirConfig & sCfgFile) Then
                    'TheOppervlakteConditie
                    iErr = 0
                    nrFile2 = FreeFile()
                    On Error GoTo ErrorHandlerIegnore
                    FileOpen(nrFile2, CheckCfgMap(sCfgFile), OpenMode.Input)
                    While Not EOF(nrFile2)
                        sLine = ""
                        On Error Resume Next
                        sLine = LineInput(nrFile2)
                        On Error GoTo 0
                        If sLine <> "" Then
                            .Add(gsRALVORIAGeneral.GetField(sLine, 1))
                        End If
                    End While
                    On Error Resume Next
                    FileClose(nrFile2)
                    On Error GoTo 0
                Else
                    .Add("Sterk beschadigd/verweerd")
                    .Add("Licht beschadigd/verweerd")
                    .Add("Geen beschadigingen")
                End If
            End With
            If gbMakeDataDump Then
                ToDump("FillInspectieForm K")
            End If


            '------------------------------------------------------------------------
            '   Set Comboboxes for .tabpageUitsluitingenEnBeperkingen
            '------------------------------------------------------------------------

            For i As Integer = 1 To 2
                ' The same list fills both removal-method combos: VerwijderMethode.dat when it
                ' exists, otherwise three built-in methods.
                Dim cmb As ComboBox
                Dim mi As ComboBox.ObjectCollection

                If i = 1 Then
                    cmb = .cmbBronVerwijdermethode
                Else
                    cmb = .cmbBronVerwijdermethode2
                End If
                mi = cmb.Items
                With mi
                    .Clear()
                    If File.Exists(gsDirConfigCentraal & "VerwijderMethode.dat") _
                            Or File.Exists(gsDirConfig & "VerwijderMethode.dat") Then
                        'TheVerwijderMethode
                        iErr = 0
                        nrFile2 = FreeFile()
                        On Error GoTo ErrorHandlerIegnore
                        FileOpen(nrFile2, CheckCfgMap("VerwijderMethode.dat"), OpenMode.Input)
                        While Not EOF(nrFile2)
                            sLine = ""
                            On Error Resume Next
                            sLine = LineInput(nrFile2)
                            On Error GoTo 0
                            If sLine <> "" Then .Add(sLine)
                        End While
                        On Error Resume Next
                        FileClose(nrFile2)
                        On Error GoTo 0
                    Else
                        .Add("Containment")
                        .Add("Openlucht")
                        .Add("Glovebag")
                    End If
                End With
            Next
            '------------------------------------------------------------------------
            '   Set Comboboxes for .tabpageBronInspecteerbaarReden
            '------------------------------------------------------------------------
            For i As Integer = 1 To 2
                ' Both risk class combos get the same three fixed values.
                Dim mi As ComboBox.ObjectCollection
                If i = 1 Then
                    mi = .cmbBronRisicoKlasse.Items
                Else
                    mi = .cmbBronRisicoKlasse2.Items
                End If
                With mi
                    .Clear()
                    .Add("1")
                    .Add("2")
                    .Add("2A")
                End With
            Next

            '------------------------------------------------------------------------------------
            '   Set Comboboxes for .tabpageBronInspectie
            '------------------------------------------------------------------------------------

            FillComboLijst(.cmbProjectTechnischeRuimte, "TechnischeRuimte.dat", -1)
            ' FillComboLijst is called with -1 for every list here except room dimensions, which
            ' passes 1.
            FillComboLijst(.cmbProjectTypeobject, "GebouwTypeObject.dat", -1)
            FillComboLijst(.cmbProjectKelder, "Kelder.dat", -1)
            FillComboLijst(.cmbBronHoevNumEenheid, "HoeveelheidEenheid.dat", -1)
            ' The quantity methods come from TEKST entries, not from a file.
            With .cmbBronHoeveelheidMethode.Items
                .Clear()
                .Add(TEKST(3952)) 'Handmatig -> local routine
                .Add(TEKST(3953)) 'Excel -> local routine
                .Add(TEKST(3954)) 'Word -> local routine
            End With

            FillComboLijst(.cmbProjectZolder, "Zolder.dat", -1)
            FillComboLijst(.cmbAanpakVervolg, "VervolgAanpak.dat", -1)
            FillComboLijst(.cmbBronFunctie, "FunctieBron.dat", -1)

            'Years since 1930
            With .txtBronBouwjaar.Items
                .Clear()
                Dim iYear As Integer
                ' Lists construction years from the current year down to 1930, newest first, so
                ' the count is the current year minus 1929.
                iYear = Year(Now)
                Dim iYearTmp As Integer
                For iYearTmp = iYear To 1930 Step -1
                    .Add(iYearTmp.ToString)
                Next
            End With

            FillComboLijst(.cmbBronVerdieping, "VerdiepingBron.dat", -1)
            FillComboLijst(.txtBronHoeveelheidMateriaal, "HoeveelheidMateriaalBron.dat", -1)
            '------------------------------------------------------------------------
            '   Set Comboboxes for .tabpageRuimteAlgemeen
            '------------------------------------------------------------------------
            FillComboLijst(.txtRuimteAfmetingen, "AfmetingenRuimte.dat", 1) 'TheRuimte
            FillComboLijst(.cmbRuimteVerdieping, "VerdiepingRuimte.dat", -1)

            ' End-check mode only: the weather and remediation situation lists come from their
            ' files, and the not-inspected conclusion list is created when needed.
            If gsFlagEindcontrole = "1" Then
                FillComboLijst(.cmbECRemediationWeather, "Weeromstandigheden.dat", -1)
                FillComboLijst(.cmbECRemediationSituation, "SaneringSituatie.dat", -1)

                With .lstRemediationConlcusionNotInspected.Items
                    .Clear()
                    ' When the file is missing in both folders, it is created in the central
                    ' folder with two default lines (OpenMode.Append creates an absent file). No
                    ' error handler is active here, so a write failure is raised to the caller.
                    If Not File.Exists(gsDirConfigCentraal & "ConclusieNietGeinspecteerdeItems.DAT") And Not File.Exists(gsDirConfig & "ConclusieNietGeinspecteerdeItems.DAT") Then
                        nrFile2 = FreeFile()
                        FileOpen(nrFile2, gsDirConfigCentraal & "ConclusieNietGeinspecteerdeItems.DAT", OpenMode.Append)
                        PrintLine(nrFile2, "Mestkelders en putten")
                        PrintLine(nrFile2, "Bodem onder de toplaag")
                        FileClose(nrFile2)
                    End If
                    'Als het bestand er nu niet is, is er iets grondig misgegaan
                    If File.Exists(gsDirConfigCentraal & "ConclusieNietGeinspecteerdeItems.DAT") Or File.Exists(gsDirConfig & "ConclusieNietGeinspecteerdeItems.DAT") Then
                        iErr = 0
                        nrFile2 = FreeFile()
                        On Error GoTo ErrorHandlerIegnore
                        FileOpen(nrFile2, CheckCfgMap("ConclusieNietGeinspecteerdeItems.DAT"), OpenMode.Input)
                        While Not EOF(nrFile2)
                            sLine = ""
                            On Error Resume Next
                            sLine = LineInput(nrFile2)
                            On Error GoTo 0
                            If sLine <> "" Then
                                .Add(sLine)
                            End If
                        End While
                        On Error Resume Next
                        FileClose(nrFile2)
                        On Error GoTo 0
                    End If
                End With
            End If

            If gbMakeDataDump Then
                ToDump("FillInspectieForm L")
            End If

            '------------------------------------------------------------------------
            '   Set Comboboxes for .tabpageRuimteUitsluitingenBeperkingen
            '------------------------------------------------------------------------
            With .cmbBronInspecteerbaarReden.Items
                .Clear()
                .Add("Inspectie alleen mogelijk door destructief te werken, hetgeen de kwaliteit van het gebouw aantast")
                .Add("Beperkingen opgelegd door opdrachtgever/gebruiker")
            End With

            ' The two fixed reasons come first, followed by the whole lines of
            ' VelsaviaVermoedReden.DAT when it is present.
            With .cmbBronMeerVelsaviaVemoedRedenNee.Items
                .Clear()
                .Add("Alleen mogelijk door destructief te werken")
                .Add("Beperkingen opgelegd door opdrachtgever/gebruiker")
                If File.Exists(gsDirConfigCentraal & "VelsaviaVermoedReden.DAT") _
                        Or File.Exists(gsDirConfig & "VelsaviaVermoedReden.DAT") Then
                    'TheTechnischeRuimte
                    iErr = 0
                    nrFile2 = FreeFile()
                    On Error GoTo ErrorHandlerIegnore
                    FileOpen(nrFile2, CheckCfgMap("VelsaviaVermoedReden.DAT"), OpenMode.Input)
                    While Not EOF(nrFile2)
                        sLine = ""
                        On Error Resume Next
                        sLine = LineInput(nrFile2)
                        On Error GoTo 0
                        If sLine <> "" Then
                            .Add(sLine)
                        End If
                    End While
                    On Error Resume Next
                    FileClose(nrFile2)
                    On Error GoTo 0
                End If
            End With

            '------------------------------------------------------------------------
            '   Set Comboboxes for .tabpageInventarisatieGegevens
            '------------------------------------------------------------------------
            SetTimeCombo(.cmbPlanningAanvangTijdstip, 6, 22)
            ' The planning start and end combos use 6 to 22, and the report time combo uses 6 to
            ' 23.
            SetTimeCombo(.cmbPlanningEindeVerwachtTijdstip, 6, 22)
            SetTimeCombo(.cmbTimewaxAddReportDateTimeTijd, 6, 23)

            '----------------------------------------------------------------
            '   Set Comboboxes for tabpageEindControleBeschrijvingen
            '----------------------------------------------------------------
            If gsFlagEindcontrole = "1" Then
                ' Each of the twelve building-part combos gets the same three TEKST entries.
                With .cmbECBouwdeel1.Items
                    .Clear()
                    .Add(TEKST(3434))
                    .Add(TEKST(3435))
                    .Add(TEKST(3436))
                End With

                With .cmbECBouwdeel2.Items
                    .Clear()
                    .Add(TEKST(3434))
                    .Add(TEKST(3435))
                    .Add(TEKST(3436))
                End With

                With .cmbECBouwdeel3.Items
                    .Clear()
                    .Add(TEKST(3434))
                    .Add(TEKST(3435))
                    .Add(TEKST(3436))
                End With

                With .cmbECBouwdeel4.Items
                    .Clear()
                    .Add(TEKST(3434))
                    .Add(TEKST(3435))
                    .Add(TEKST(3436))
                End With

                With .cmbECBouwdeel5.Items
                    .Clear()
                    .Add(TEKST(3434))
                    .Add(TEKST(3435))
                    .Add(TEKST(3436))
                End With

                With .cmbECBouwdeel6.Items
                    .Clear()
                    .Add(TEKST(3434))
                    .Add(TEKST(3435))
                    .Add(TEKST(3436))
                End With

                With .cmbECBouwdeel7.Items
                    .Clear()
                    .Add(TEKST(3434))
                    .Add(TEKST(3435))
                    .Add(TEKST(3436))
                End With

                With .cmbECBouwdeel8.Items
                    .Clear()
                    .Add(TEKST(3434))
                    .Add(TEKST(3435))
                    .Add(TEKST(3436))
                End With

                With .cmbECBouwdeel9.Items
                    .Clear()
                    .Add(TEKST(3434))
                    .Add(TEKST(3435))
                    .Add(TEKST(3436))
                End With

                With .cmbECBouwdeel10.Items
                    .Clear()
                    .Add(TEKST(3434))
                    .Add(TEKST(3435))
                    .Add(TEKST(3436))
                End With

                With .cmbECBouwdeel11.Items
                    .Clear()
                    .Add(TEKST(3434))
                    .Add(TEKST(3435))
                    .Add(TEKST(3436))
                End With

                With .cmbECBouwdeel12.Items
                    .Clear()
                    .Add(TEKST(3434))
                    .Add(TEKST(3435))
                    .Add(TEKST(3436))
                End With
            End If

            With .lstAanvullendeRubrieken.Items
                .Clear()
                If File.Exists(gsDirConfigCentraal & "AANVRUBR.DAT") _
                        Or File.Exists(gsDirConfig & "AANVRUBR.DAT") Then
                    'TheAanvullendeRubrieken
                    iErr = 0
                    nrFile2 = FreeFile()
                    On Error GoTo ErrorHandlerIegnore

                    FileOpen(nrFile2, CheckCfgMap("AANVRUBR.DAT"), OpenMode.Input)
                    While Not EOF(nrFile2)
                        sLine = ""
                        On Error Resume Next
                        sLine = LineInput(nrFile2)
                        On Error GoTo 0
                        If sLine <> "" Then
                            .Add(sLine)
                        End If
                    End While
                    On Error Resume Next
                    FileClose(nrFile2)
                    On Error GoTo 0
                End If
            End With
            ' When AANVRUBR.DAT yields no headings, the list, its text box and its label are
            ' hidden. The text box is disabled either way, and the last-heading label is cleared.
            If .lstAanvullendeRubrieken.Items.Count = 0 Then
                .lstAanvullendeRubrieken.Visible = False
                .txtAanvullendeRubrieken.Visible = False
                .lblAanvullendeRubrieken1.Visible = False
            End If

            .lblAanvullenderubriekLast.Text = ""
            .txtAanvullendeRubrieken.Enabled = False

            ' Phase entries for the toolstrip combo come from Fases.DAT. Without that file, the
            ' combo stays empty.
            With .tstrpCmbFase.Items
                .Clear()
                If File.Exists(gsDirConfigCentraal & "Fases.DAT") _
                        Or File.Exists(gsDirConfig & "Fases.DAT") Then
                    'Fases.DAT
                    iErr = 0
                    nrFile2 = FreeFile()
                    On Error GoTo ErrorHandlerIegnore

                    FileOpen(nrFile2, CheckCfgMap("Fases.DAT"), OpenMode.Input)
                    While Not EOF(nrFile2)
                        sLine = ""
                        On Error Resume Next
                        sLine = LineInput(nrFile2)
                        On Error GoTo 0
                        If sLine <> "" Then
                            .Add(sLine)
                        End If
                    End While
                    On Error Resume Next
                    FileClose(nrFile2)
                    On Error GoTo 0
                End If
            End With


            '------------------------------------------------------------------------
            ' Set Inspectievorm
            '------------------------------------------------------------------------

            If gsVoortgangOpenenProject = "1" Then
                AddVoortgang(TEKST(4098), Formvoortgang)  '"Leesscherm wordt aangepast..."
                System.Threading.Thread.Sleep(50)
            End If

            ''Set the showhide-file to use

            If gsFlagEindcontrole Then
                ' gsFlagEindcontrole is a String tested as a Boolean, and VB converts "1" to True
                ' and "0" to False. End-check mode uses ShowHideEindcontrole.ini, otherwise
                ' ShowHide.ini, both from the central folder.
                IniFileShowHide = New iniFile(gsDirConfigCentraal & "ShowHideEindcontrole.ini")
            Else
                IniFileShowHide = New iniFile(gsDirConfigCentraal & "ShowHide.ini")
            End If
            ' The plan's own ShowHide file replaces the default only if it exists in the central
            ' folder. The result is shared with gsRALVORIAAlgemeen, and it must be in place before
            ' SetControls and before the tree reads its ShowTab keys.
            If Not IsNothing(gsInvestigationPlan(giInvestigationPlanSelected)) Then
                If gsInvestigationPlan(giInvestigationPlanSelected).ShowHide <> "" Then
                    If File.Exists(gsDirConfigCentraal & gsInvestigationPlan(giInvestigationPlanSelected).ShowHide) Then
                        IniFileShowHide = New iniFile(gsDirConfigCentraal & gsInvestigationPlan(giInvestigationPlanSelected).ShowHide)
                    End If
                End If
            End If
            gsRALVORIAAlgemeen.ShowHideIni = IniFileShowHide


            ShowHide.SetControls("")

            ' Column widths start at 10 and grow to the widest item. Each item is put into
            ' lblTestSize on the main menu, using the list's font, and the label's Width is read
            ' back. Example: a widest name measuring 130 px gives a column width of 150.
            .chlbBronUitvoerendInspecteur.ColumnWidth = 10
            If .chlbBronUitvoerendInspecteur.Items.Count > 0 Then
                Dim lb As ListBox
                lb = .chlbBronUitvoerendInspecteur
                frmHoofdmenu.lblTestSize.Font = lb.Font
                For i As Integer = 0 To lb.Items.Count - 1
                    Dim sItem As String = lb.Items.Item(i).ToString
                    frmHoofdmenu.lblTestSize.Text = sItem
                    'Het volgende is de maximale waarde van deze sting, plus een hoeveelheid marge ( even op 20 gezet.)
                    If (frmHoofdmenu.lblTestSize.Width + 20) > lb.ColumnWidth Then
                        lb.ColumnWidth = (frmHoofdmenu.lblTestSize.Width + 20)
                    End If
                Next
            End If

            .lstPlanningUitvoerenDoor.ColumnWidth = 10
            If .lstPlanningUitvoerenDoor.Items.Count > 0 Then
                Dim lb As ListBox
                lb = .lstPlanningUitvoerenDoor
                frmHoofdmenu.lblTestSize.Font = lb.Font
                For i As Integer = 0 To lb.Items.Count - 1
                    Dim sItem As String = lb.Items.Item(i).ToString
                    frmHoofdmenu.lblTestSize.Text = sItem
                    'Het volgende is de maximale waarde van deze sting, plus een hoeveelheid marge ( even op 20 gezet.)
                    If (frmHoofdmenu.lblTestSize.Width + 20) > lb.ColumnWidth Then
                        lb.ColumnWidth = (frmHoofdmenu.lblTestSize.Width + 20)
                    End If
                Next
            End If

            ' The translation table defaults by mode. It is replaced by the plan's TranslationINV
            ' only when that file exists centrally, and LAADTEKST runs once the name is final.
            gsTranslationTable = "TaldaTo_Velsavia_Inventarisatie_translation.dat"
            If gsFlagEindcontrole Then
                gsTranslationTable = "TaldaTo_Velsavia_Eindcontrole_Translation.dat"
            End If
            If Not IsNothing(gsInvestigationPlan(giInvestigationPlanSelected)) Then
                If gsInvestigationPlan(giInvestigationPlanSelected).TranslationINV <> "" Then
                    If File.Exists(gsDirConfigCentraal & gsInvestigationPlan(giInvestigationPlanSelected).TranslationINV) Then
                        gsTranslationTable = gsInvestigationPlan(giInvestigationPlanSelected).TranslationINV
                    End If
                End If
            End If

            LAADTEKST(iErr)

            If gbMakeDataDump Then
                ToDump("FillInspectieForm M")
            End If

            '------------------------------------------------------------------------
            '   Load Data
            '------------------------------------------------------------------------

            If gsVoortgangOpenenProject = "1" Then
                AddVoortgang(TEKST(2871), Formvoortgang) '"Leesscherm wordt aangepast..."
                System.Threading.Thread.Sleep(50)
            End If

            If gbMakeDataDump Then
                ToDump("FillInspectieForm M0")
            End If

            ' Project data is loaded with the STARTUP argument only after every list is filled and
            ' the layout is set. The progress window is passed along.
            .FillProjectgegevens("STARTUP", Formvoortgang)
            If gbMakeDataDump Then
                ToDump("FillInspectieForm M1")
            End If


            frmInspectie.WerkUitvoerendInspecteursBij()

            If gbMakeDataDump Then
                ToDump("FillInspectieForm M2")
            End If

            If gsVoortgangOpenenProject = "1" Then
                AddVoortgang(TEKST(2872), Formvoortgang) '"Leesscherm wordt aangepast..."
                System.Threading.Thread.Sleep(50)
            End If

            If gbMakeDataDump Then
                ToDump("FillInspectieForm M3")
            End If
            gbNietReageren = True

            With .treeProject
                ' The alternative tree font is applied only outside preparation mode.
                If Not gbModusVoorbereiding And ShowHide.gbSetAlternativeFontInventarisatie Then
                    .Font = ShowHide.gfFontInventarisatieTreeview
                End If
                .Nodes.Clear()
                ' Node keys link the tree to its pages: N0 is the root, N1 the project branch, N2
                ' the inspection branch and N3 the own forms. Nodes(...) and Find look nodes up by
                ' these keys, so renaming a key means changing every lookup that uses it.
                .Nodes.Add("N0", TEKST(200) & " " & gsProjnaam)

                .Nodes("N0").Nodes.Add("N1", TEKST(201))
                If gbComplex Then
                    .Nodes("N0").Nodes("N1").Nodes.Add("N1T22", gsRALVORIAGeneral.SetText(3818, TEKSTEN(3818), gsShowTranslationNumbers))
                End If
                .Nodes("N0").Nodes("N1").Nodes.Add("N1T1", TEKST(543))
                If gsFlagEindcontrole Then
                    .Nodes("N0").Nodes("N1").Nodes.Add("N1T8", TEKST(3327))
                    ' The end-check sub-nodes appear only when their ShowTab key is exactly "1",
                    ' with defaults from gsShowHideTabsDefault entries 17, 19 and 18. Most keys
                    ' further down show their node unless the value is "0".
                    If IniFileShowHide.GetString("ShowTab", "EindControleGegevens", gsShowHideTabsDefault(17)) = "1" Then
                        .Nodes("N0").Nodes("N1").Nodes("N1T8").Nodes.Add("N1T8a", TEKST(3370))
                    End If
                    If IniFileShowHide.GetString("ShowTab", "EindControleInrichtingVeiligheid", gsShowHideTabsDefault(19)) = "1" Then
                        .Nodes("N0").Nodes("N1").Nodes("N1T8").Nodes.Add("N1T8c", TEKST(3418))
                    End If
                    If IniFileShowHide.GetString("ShowTab", "EindControleSanering", gsShowHideTabsDefault(18)) = "1" Then
                        .Nodes("N0").Nodes("N1").Nodes("N1T8").Nodes.Add("N1T8b", TEKST(3371))
                    End If
                End If
                ' With LAVS export on, the LAVS menu is visible and its node is added, unless the
                ' LAVSExport key is "0", which hides the menu. The notification menu is hidden for
                ' NEN2991 projects.
                If gsLAVSExportFlag = "1" Then
                    frmInspectie.mnLAVSMain.Visible = True
                    If (IniFileShowHide.GetString("ShowTab", "LAVSExport", gsShowHideTabsDefault(2)) <> "0") Then
                        .Nodes("N0").Nodes("N1").Nodes.Add("N1T7", TEKST(3040))
                    Else
                        frmInspectie.mnLAVSMain.Visible = False
                    End If
                    frmInspectie.mnLAVSMelding.Visible = True
                    If (gsProjectNEN2991 = "1") Then
                        frmInspectie.mnLAVSMelding.Visible = False
                    End If
                End If
                ' These two project nodes are added in every mode, with no ShowHide check.
                .Nodes("N0").Nodes("N1").Nodes.Add("N1T6", TEKST(561)) '"Meldingsformulier LAVS" )
                'Projectgegevens node is een Tab-Sheet !
                .Nodes("N0").Nodes("N1").Nodes.Add("N1T2", TEKST(563)) '"Uitsluitingen en beperkingen Project" )

                ' The desk research node is added unless all four of its page keys are "0", and
                ' always when DeskresearchGerichtop is not "0". Each child below needs its own key
                ' to be non-"0", which also meets this condition, so N2T2A always exists when a
                ' child is added to it.
                If Not (IniFileShowHide.GetString("ShowTab", "DeskresearchBronnen", "1") = "0" AndAlso _
                        IniFileShowHide.GetString("ShowTab", "DeskresearchLocatie", gsShowHideTabsDefault(6)) = "0" AndAlso _
                        IniFileShowHide.GetString("ShowTab", "DeskresearchGebruik", gsShowHideTabsDefault(5)) = "0" AndAlso _
                        IniFileShowHide.GetString("ShowTab", "Checklist", gsShowHideTabsDefault(8)) = "0") OrElse _
                        IniFileShowHide.GetString("ShowTab", "DeskresearchGerichtop", gsShowHideTabsDefault(21)) <> "0" Then
                    .Nodes("N0").Nodes("N1").Nodes.Add("N2T2A", TEKST(202))
                End If
                If IniFileShowHide.GetString("ShowTab", "DeskresearchBronnen", "1") <> "0" Then .Nodes("N0").Nodes("N1").Nodes("N2T2A").Nodes.Add("N2T2AS1", TEKST(663))
                If IniFileShowHide.GetString("ShowTab", "DeskresearchLocatie", gsShowHideTabsDefault(6)) <> "0" Then .Nodes("N0").Nodes("N1").Nodes("N2T2A").Nodes.Add("N2T2AS4", TEKST(2292))
                If IniFileShowHide.GetString("ShowTab", "DeskresearchGebruik", gsShowHideTabsDefault(5)) <> "0" Then .Nodes("N0").Nodes("N1").Nodes("N2T2A").Nodes.Add("N2T2AS2", TEKST(2293))
                If IniFileShowHide.GetString("ShowTab", "DeskresearchGerichtop", gsShowHideTabsDefault(21)) <> "0" Then .Nodes("N0").Nodes("N1").Nodes("N2T2A").Nodes.Add("N2T2AS5", TEKST(4571))
                If IniFileShowHide.GetString("ShowTab", "Checklist", gsShowHideTabsDefault(8)) <> "0" Then .Nodes("N0").Nodes("N1").Nodes("N2T2A").Nodes.Add("N2T2AS3", TEKST(684))
                'Checklist Inspectie
                If gbModusVoorbereiding Then
                    ' Project drawings go under the project branch in preparation mode and under
                    ' the inspection branch otherwise. The key is N1T23 in both places.
                    If (IniFileShowHide.GetString("ShowTab", "TekeningenProject", gsShowHideTabsDefault(20)) = "1") Then
                        .Nodes("N0").Nodes("N1").Nodes.Add("N1T23", TEKST(3994))   '  "Tekeningen Project "   "Situatietekening")
                    End If
                End If

                If Not gsFlagEindcontrole Then
                    If IniFileShowHide.GetString("ShowTab", "Meldingsformulier", gsShowHideTabsDefault(3)) <> "0" Then
                        .Nodes("N0").Nodes("N1").Nodes.Add("N1T5", TEKST(4282))
                    End If
                End If


                If Not gsFlagEindcontrole Then
                    If IniFileShowHide.GetString("ShowTab", "Planning", gsShowHideTabsDefault(4)) <> "0" Then
                        .Nodes("N0").Nodes("N1").Nodes.Add("N1T3", TEKST(592)) '"Planning LRS")
                    End If
                End If

                ' Milestones need both the global flag and the Mijlpalen key, and that key
                ' defaults to "0".
                If gsFlagMileStones = "1" Then
                    If IniFileShowHide.GetString("ShowTab", "Mijlpalen", "0") <> "0" Then
                        .Nodes("N0").Nodes("N1").Nodes.Add("N1T24", TEKST(4007))    ' "Mijlpalen")
                    End If
                End If

                'Eigen formulieren node is een tab-sheet !
                If gbMakeDataDump Then
                    ToDump("Start eigen formulieren")
                End If
                ' Own forms are read on demand when none are loaded yet.
                If giNrFormulierData = 0 Then
                    ReadOwnForms()
                End If

                If giNrFormulierData > 0 Then
                    Dim bFlagFirstNodeMadeN3 As Boolean = True
                    For i As Integer = 1 To giNrFormulierData
                        ' A form is listed only if all three checks pass. It must have data. If
                        ' the plan lists own forms, it must match one by Naam, NaamLang or
                        ' NaamFile, ignoring case. Its NEN2991 entry must also suit the project:
                        ' NEN2991 projects show only forms marked "1", and other projects show
                        ' only forms not marked "1".
                        If gsFormulierData(i).nrData > 0 Then
                            Dim bToevoegen As Boolean = True
                            If gsInvestigationPlan(giInvestigationPlanSelected).NrOwnForms > 0 Then
                                bToevoegen = False
                                For j As Integer = 1 To gsInvestigationPlan(giInvestigationPlanSelected).NrOwnForms
                                    If ((gsInvestigationPlan(giInvestigationPlanSelected).OwnForms(j).ToLower = gsFormulierData(i).Naam.ToLower) OrElse _
                                        (gsInvestigationPlan(giInvestigationPlanSelected).OwnForms(j).ToLower = gsFormulierData(i).NaamLang.ToLower)) OrElse _
                                        gsInvestigationPlan(giInvestigationPlanSelected).OwnForms(j).ToLower = gsFormulierData(i).NaamFile.ToLower Then
                                        bToevoegen = True
                                    End If
                                Next
                            End If
                            If gsProjectNEN2991 = "1" Then
                                If gsFormulierData(i).NEN2991 <> "1" Then
                                    bToevoegen = False
                                End If
                            Else
                                If gsFormulierData(i).NEN2991 = "1" Then
                                    bToevoegen = False
                                End If
                            End If

                            If bToevoegen Then
                                ' N3 is created with the first accepted form. Child keys use the
                                ' form's index in gsFormulierData, not its position. Example: when
                                ' only form 2 of forms 1 to 3 is accepted, N3 gets a single child,
                                ' N3L2.
                                If bFlagFirstNodeMadeN3 Then .Nodes("N0").Nodes.Add("N3", TEKST(2228)) 'eigen formulieren Node
                                .Nodes("N0").Nodes("N3").Nodes.Add("N3L" & i.ToString, gsFormulierData(i).Naam)
                                bFlagFirstNodeMadeN3 = False

                            End If

                        End If

                    Next
                End If
                If gbMakeDataDump Then
                    ToDump("Eind eigen formulieren")
                End If

                ' N2 and its first child get different texts in end-check mode, but keep the same
                ' keys.
                If gsFlagEindcontrole Then
                    .Nodes("N0").Nodes.Add("N2", TEKST(3392))
                    'De VIEW - Node    geen deze als eerste aanmaken, binnen de eindcontrole
                    .Nodes("N0").Nodes("N2").Nodes.Add("N2T1", TEKST(3389))
                Else
                    .Nodes("N0").Nodes.Add("N2", TEKST(203))
                    .Nodes("N0").Nodes("N2").Nodes.Add("N2T1", TEKST(534))
                End If

                If Not gbModusVoorbereiding Then
                    If (IniFileShowHide.GetString("ShowTab", "TekeningenProject", gsShowHideTabsDefault(20)) = "1") Then
                        .Nodes("N0").Nodes("N2").Nodes.Add("N1T23", TEKST(3994))   '  "Tekeningen Project "   "Situatietekening")
                    End If
                End If

                ' N2T5 is shown unless its tab key is "0". Its text depends on the Show value
                ' under UitsluitingBeperkingBuitenToepassingsGebiedOptie, which defaults to "1".
                If IniFileShowHide.GetString("ShowTab", "UitsluitingenBeperkingenProject", gsShowHideTabsDefault(1)) <> "0" Then
                    If IniFileShowHide.GetString("UitsluitingBeperkingBuitenToepassingsGebiedOptie", "Show", "1") = "1" Then
                        .Nodes("N0").Nodes("N2").Nodes.Add("N2T5", TEKST(3908))
                    Else
                        .Nodes("N0").Nodes("N2").Nodes.Add("N2T5", TEKST(2215))
                    End If

                End If
                .Nodes("N0").Nodes("N2").Nodes.Add("N2T3", TEKST(204))



                'voeg dynamische nodes toe, voor rubrieken uit "rubrieken.dat"
                If NFLDS > 0 Then

                    ' Each entry with KEYFLD "1" becomes a room under N2T3, keyed N2R plus its
                    ' gsFldsTreeviewIndex. The entries directly after it with KEYFLD "2" become
                    ' its children, keyed with the room's key plus B plus their own index, up to
                    ' the first entry that is not "2". Example: KEYFLD 1,2,2,1,3 yields two rooms,
                    ' the first with two children.
                    For i As Integer = 1 To NFLDS
                        If KEYFLD(i) = "1" Then
                            Dim sNodeName As String = "N2R" & gsFldsTreeviewIndex(i)
                            ' Appending an empty string turns a Nothing result into empty node
                            ' text.
                            .Nodes("N0").Nodes("N2").Nodes("N2T3").Nodes.Add(sNodeName, GetField(FLDS(i), 1) & "")
                            'kijk of volgende veld een 2 is 4F 2 5F
                            If i < NFLDS Then
                                For j As Integer = i + 1 To NFLDS
                                    If KEYFLD(j) = "2" Then
                                        Dim sNodeName2 As String = sNodeName & "B" & gsFldsTreeviewIndex(j)
                                        Dim sText As String
                                        sText = GetField(FLDS(j), 1)
                                        ' A non-empty field 40 is appended in brackets: labelled
                                        ' with TEKST(4049) for NEN2991 projects, and with
                                        ' TEKST(252) and a colon otherwise.
                                        If gsProjectNEN2991 = "1" Then
                                            If GetField(FLDS(j), 40) <> "" Then
                                                sText &= " (" & TEKST(4049) & " " & GetField(FLDS(j), 40) & ")"
                                            End If
                                        Else
                                            If GetField(FLDS(j), 40) <> "" Then
                                                sText &= " (" & TEKST(252) & ": " & GetField(FLDS(j), 40) & ")"
                                            End If
                                        End If
                                        .Nodes("N0").Nodes("N2").Nodes("N2T3").Nodes(sNodeName).Nodes.Add(sNodeName2, sText)
                                    Else
                                        Exit For
                                    End If
                                Next
                            End If
                            ' With gsConfigRuimteKlapAltijdOpen set to "1", each room node is
                            ' scrolled into view and expanded. N2T3 itself is always expanded
                            ' below.
                            If gsConfigRuimteKlapAltijdOpen = "1" Then
                                Dim nodesTmp() As TreeNode
                                ' Find with True searches the whole tree for the key and returns
                                ' an array, which is empty when the key is absent.
                                nodesTmp = .Nodes.Find(sNodeName, True)
                                If nodesTmp.Length > 0 Then
                                    nodesTmp(0).EnsureVisible()
                                    nodesTmp(0).Expand()
                                End If
                            End If
                        End If
                    Next
                End If
                Dim nodesTmp2() As TreeNode
                nodesTmp2 = .Nodes.Find("N2T3", True)
                If nodesTmp2.Length > 0 Then
                    nodesTmp2(0).EnsureVisible()
                    nodesTmp2(0).Expand()
                End If
                'Inventarisaties node is een virtuele node (Next voegen gecopier erts toe)
                If gbComplex Then
                    .Nodes("N0").Nodes("N2").Nodes.Add("N2T22", gsRALVORIAGeneral.SetText(3819, TEKSTEN(3819), gsShowTranslationNumbers))
                End If
                ' The lab order menu item stays hidden unless the analysis node is added. That
                ' requires a mode other than end-check and an Analyseopdrachten key that is not
                ' "0".
                frmInspectie.tstrpMnToonLabopdrachten.Visible = False
                If Not gsFlagEindcontrole And IniFileShowHide.GetString("ShowTab", "Analyseopdrachten", gsShowHideTabsDefault(10)) <> "0" Then
                    .Nodes("N0").Nodes("N2").Nodes.Add("N2T6", TEKST(2299))
                    frmInspectie.tstrpMnToonLabopdrachten.Visible = True 'Toon het Linksclick optie-menu.
                End If

                ' In end-check mode the finishing node hangs directly under the root instead of
                ' under N2.
                If gsFlagEindcontrole Then
                    If IniFileShowHide.GetString("ShowTab", "Afronden", gsShowHideTabsDefault(9)) <> "0" Then
                        .Nodes("N0").Nodes.Add("N2T4", TEKST(537))
                    End If
                Else
                    If IniFileShowHide.GetString("ShowTab", "Afronden", gsShowHideTabsDefault(9)) <> "0" Then
                        .Nodes("N0").Nodes("N2").Nodes.Add("N2T4", TEKST(537))
                    End If

                End If

                ' The first selection is the complex node in complex mode, otherwise N1T1.
                ' HideSelection False keeps it highlighted when the tree loses focus.
                If gbComplex Then
                    nodesTmp2 = .Nodes.Find("N1T22", True)
                Else
                    nodesTmp2 = .Nodes.Find("N1T1", True)
                End If
                If nodesTmp2.Length > 0 Then
                    .SelectedNode = nodesTmp2(0)
                    nodesTmp2(0).EnsureVisible()


                End If

                .HideSelection = False

            End With

            If gbMakeDataDump Then
                ToDump("FillInspectieForm M4")
            End If
            ' The root's colour is stored just before SetNodesDisabledComplex runs on the finished
            ' tree.
            gcColorNodeEnabled = .treeProject.Nodes("N0").ForeColor
            SetNodesDisabledComplex(frmInspectie)
            If gbMakeDataDump Then
                ToDump("FillInspectieForm M5")
            End If

            'Einde opstarten LAVS
            '--------------------------------------------------------------------------------------------------
            If gsLAVSExportFlag = "1" And gsLAVSZaaknummer <> "" _
                        And (gsLAVSDirectAccepteren = "1" Or gsLAVSDirectAccepterenUitDatabase = "1") Then
                ' Direct LAVS acceptance needs export on, a case number and either acceptance
                ' flag. The progress form is closed first, and a separate progress window is
                ' passed to LAVSOpdrachtActie. Only an "OK" result sets status "2" and a 14-digit
                ' yyyyMMddHHmmss acceptance stamp before FillLAVSStatus runs.
                On Error Resume Next
                Formvoortgang.Close()
                Formvoortgang.Dispose()
                Formvoortgang = Nothing
                On Error GoTo 0
                Dim VoortgangLAVS As New BRABEVIO.Voortgang()
                ' The flag is forced to "1" only around the call and reset to "0" afterwards,
                ' whatever the result.
                gsLAVSDirectAccepteren = "1"
                If LAVS.LAVSOpdrachtActie("LAVSAccepteerOpdracht", gsLAVSZaaknummer.ToUpper.Trim, "", True, VoortgangLAVS) = "OK" Then
                    gsLAVSStatusExport = "2"
                    gsLAVSDatumAcceptatie = Format(Now, "yyyyMMddHHmmss").ToString
                    'Via subroutine  -FillLAVSStatus-	 de velden van de LAVS Status vullen
                    LAVS.FillLAVSStatus()
                End If
                gsLAVSDirectAccepteren = "0"
            End If
            ' The database acceptance flag is cleared on every run, so it applies to one opening
            ' only.
            gsLAVSDirectAccepterenUitDatabase = "0"


            '--------------------------------------------------------------------------------------------------

            If gbMakeDataDump Then
                ToDump("FillInspectieForm M6")
            End If

            ' Formvoortgang may already be Nothing after the LAVS branch, which is why errors are
            ' skipped here and where it is closed below.
            If gsVoortgangOpenenProject = "1" Then
                On Error Resume Next
                AddVoortgang(TEKST(2873), Formvoortgang) '"Leesscherm wordt aangepast..."
                System.Threading.Thread.Sleep(50)
                On Error GoTo 0
            End If
            .lblProjectName.Text = TEKST(200) & " " & gsProjnaam


            '------------------------------------------------------------------------------------------
            'Verwijder de tabsheet 'Buitnen' uit  TabRuimteBronnen
            'Hê te doen, omdat deze NOOIT gebruikt wordt de niet als een tabsheet wordt doorgegeven.
            '------------------------------------------------------------------------------------------
            .TabRuimteBronnen.TabPages.Remove(.TabPageBronnen)


            If gbMakeDataDump Then
                ToDump("FillInspectieForm M7")
            End If

            On Error Resume Next
            ' Creates the project's Eigen bestanden subfolder if it is missing, ignoring errors.
            If Not Directory.Exists(gsDirProjectAktueel & "Eigen bestanden\") Then
                Directory.CreateDirectory(gsDirProjectAktueel & "Eigen bestanden\")
            End If
            On Error GoTo 0

            gbNietReageren = False

            ' Restores the caller's progress flag saved at the start, undoing the "1" forced by a
            ' direct LAVS acceptance.
            gsVoortgangOpenenProject = s

            On Error Resume Next
            Formvoortgang.Close()
            Formvoortgang.Dispose()
            Formvoortgang = Nothing
            On Error GoTo 0


            .btnBeantwoordAlleVragenMetDefaultAntwoord.Visible = False

            showDocumentAtProjectStartup(gbModusVoorbereiding, "FillInspectieForm")


            If gbMakeDataDump Then
                ToDump("FillInspectieForm M8")
            End If
            'load and show the document when the setting "ShowAtProjectStartup" is set to TRUE. (by using f1 we can edit this setting given at the startup of the form.).

            .WindowState = FormWindowState.Maximized
            ' The window has just been maximized, so the anchors set earlier now stretch the tabs
            ' and fields. The main menu stays hidden while the modal dialog runs.
            Application.DoEvents()
            frmHoofdmenu.Hide()
            Cursor.Current = Cursors.Default
            Application.DoEvents()
            If gbMakeDataDump Then
                ToDump("FillInspectieForm N (show dialog)")
            End If

            ' Blocks until the inspection window closes. Only DialogResult.OK makes the function
            ' return True.
            .ShowDialog()
            If .DialogResult = Windows.Forms.DialogResult.OK Then
                FillInspectieForm = True
            Else
                FillInspectieForm = False
            End If

            frmHoofdmenu.Show()

            If gbMakeDataDump Then
                ToDump("FillInspectieForm O")
            End If
            ' An error in Dispose goes to the ignore handler, which sets iErr to 1. This is the
            ' only place where iErr is checked after a handled error.
            iErr = 0
            On Error GoTo ErrorHandlerIegnore
            .Dispose()
            On Error GoTo 0
            If iErr = 1 Then
                If gbMakeDataDump Then
                    ToDump("FillInspectieForm fout bij .Dispose")
                End If
            End If
        End With

        If gbMakeDataDump Then
            ToDump("FillInspectieForm Einde")
        End If

        ' Leaves before the handler label, so normal flow never runs into it.
        Exit Function


' Shared target of every On Error GoTo ErrorHandlerIegnore. It sets iErr to 1, and Resume Next
' continues with the statement after the one that failed, so a config file that cannot be opened
' does not stop the form from being built.
ErrorHandlerIegnore:
        iErr = 1
        Resume Next


    End Function


#End Region


End Class

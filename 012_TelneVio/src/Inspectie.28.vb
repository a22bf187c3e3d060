Imports System.IO

Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form

    ' De bron-tegenhangers van lsRuimteEnriaGebouwID/-DeelID (inspectie.2.vb): velden 38, 39 en
    ' 41 van het bronrecord, die het scherm niet toont maar bij opslaan terugschrijft.
    Private lsBronEnriaGebouwDeelID As String = ""
    Private lsBronBronnenID As String = ""
    Private lsBronBronvolgnummer As String = ""

    ' True zolang treeProject_AfterSelect de tabbladen wisselt; de tabbladhandlers selecteren dan
    ' zelf knopen en die selectie hoeft niet opnieuw te navigeren.
    Private mbNavigeren As Boolean = False

#Region "Navigatie"

    ''' <summary>
    ''' Toont van de zes tabcontrols alleen lTab, met lPage als actief tabblad.
    ''' </summary>
    Private Sub ToonTabblad(ByVal lTab As TabControl, ByVal lPage As TabPage)
        ' De maat die de ankers van FillInspectieForm (Hoofdmenu.2.vb) het tabblad geven: Mono legt
        ' verborgen controls niet op hun ankers.
        lTab.Size = New Size(SplitContainer1.Panel2.Size.Width - 20, btnOpslaan.Top - If(lTab Is TabComplex, 4, 48))
        For Each lControl As TabControl In New TabControl() {tabProjectgegevens, tabInventarisatie, tabEigenFormulieren, tabDeskresearch, TabRuimteBronnen, TabComplex}
            lControl.Visible = lControl Is lTab
        Next
        lTab.BringToFront()
        If Not IsNothing(lPage) AndAlso lTab.TabPages.Contains(lPage) Then lTab.SelectedTab = lPage
    End Sub

    ''' <summary>
    ''' De navigatie van het scherm: de sleutel van de gekozen knoop (zie FillInspectieForm in
    ''' Hoofdmenu.2.vb) bepaalt het tabblad dat getoond en gevuld wordt. Ruimten zijn "N2R" plus
    ''' hun treeviewindex, bronnen daarachter "B" plus hun eigen index.
    ''' </summary>
    Public Sub treeProject_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles treeProject.AfterSelect
        If mbNavigeren Then Exit Sub
        Dim loNode As TreeNode = treeProject.SelectedNode
        If IsNothing(loNode) Then Exit Sub
        Dim lsKey As String = loNode.Name

        mbNavigeren = True
        Try
            StopTimerFotoMapUitlezen()
            If goNodeFormAction IsNot Nothing AndAlso goNodeFormAction.ContainsKey(lsKey) AndAlso Not lsKey.StartsWith("N3L") Then
                ' Een knoop waaraan in ConfigAlgemeen.ini een eigen formulier hangt, toont dat
                ' formulier.
                Dim lsUniekeCode As String = goNodeFormAction.Item(lsKey)
                For liForm As Integer = 1 To giNrFormulierData
                    If gsFormulierData(liForm).UniekeCode = lsUniekeCode Then
                        ToonTabblad(tabEigenFormulieren, tabpageEigenformulier)
                        FillEigenFormulierLijst(liForm)
                        Exit Try
                    End If
                Next
            End If

            If lsKey.StartsWith("N2R") Then
                If Not mbToepassingenActief AndAlso goNodeFormAction IsNot Nothing AndAlso goNodeFormAction.ContainsKey("N2R*") Then
                    ' Zolang het formulier van de ruimten niet is goedgekeurd, blijven ze dicht.
                    MsgBox("Beantwoord eerst alle verplichte vragen van het formulier", MsgBoxStyle.Information, gsSoftwareNaam)
                    Exit Try
                End If
                Dim lsRuimte As String = lsKey.Substring(3)
                Dim lsBron As String = ""
                If lsRuimte.IndexOf("B") > -1 Then
                    lsBron = lsRuimte.Substring(lsRuimte.IndexOf("B") + 1)
                    lsRuimte = lsRuimte.Substring(0, lsRuimte.IndexOf("B"))
                End If
                ' Een ruimte toont haar gegevens en uitsluitingen, een bron haar ruimte en zichzelf;
                ' de ruimte blijft het eerste tabblad. Het nieuwe tabblad wordt gekozen voor het oude
                ' weggaat: Mono zoekt bij het weghalen van het gekozen tabblad met de focus erin nog
                ' naar zijn index.
                FillRuimtegegevens(lsRuimte)
                If lsBron = "" Then
                    If Not TabRuimteBronnen.TabPages.Contains(TabPageRuimteUitslBep) Then TabRuimteBronnen.TabPages.Add(TabPageRuimteUitslBep)
                    ToonTabblad(TabRuimteBronnen, TabPageRuimte)
                    If TabRuimteBronnen.TabPages.Contains(TabPageBronnen) Then TabRuimteBronnen.TabPages.Remove(TabPageBronnen)
                    StartTimerFotoMapUitlezen("Ruimte")
                Else
                    If Not TabRuimteBronnen.TabPages.Contains(TabPageBronnen) Then TabRuimteBronnen.TabPages.Add(TabPageBronnen)
                    ToonTabblad(TabRuimteBronnen, TabPageBronnen)
                    If TabRuimteBronnen.TabPages.Contains(TabPageRuimteUitslBep) Then TabRuimteBronnen.TabPages.Remove(TabPageRuimteUitslBep)
                    FillBrongegevens(lsBron)
                    If tabBronnenSub.SelectedTab Is tabpageBronAlgemeen Then StartTimerFotoMapUitlezen("Bron")
                End If
                Exit Try
            End If

            If lsKey.StartsWith("N3L") Then
                ToonTabblad(tabEigenFormulieren, tabpageEigenformulier)
                FillEigenFormulierLijst(CInt(lsKey.Substring(3)))
                Exit Try
            End If

            Select Case lsKey
                Case "N0", "N1", "N1T1"
                    ToonTabblad(tabProjectgegevens, tabpageProjectidentificatie)
                    StartTimerFotoMapUitlezen("Project")
                Case "N1T2"
                    ToonTabblad(tabProjectgegevens, tabpageNAWGegevens)
                Case "N1T3"
                    ToonTabblad(tabProjectgegevens, TabPagePlanning)
                Case "N1T5"
                    ToonTabblad(tabProjectgegevens, tabpageLocatiegegevens)
                Case "N1T6"
                    ToonTabblad(tabProjectgegevens, tabpageNotitiesAfspraken)
                    FillNotitiesAfspraken()
                Case "N1T7"
                    ToonTabblad(tabProjectgegevens, tabpageLAVSKoppeling)
                Case "N1T8", "N1T8a", "N1T8b", "N1T8c"
                    ToonTabblad(tabProjectgegevens, tabpageEindcontrole)
                    If lsKey = "N1T8a" Then tabEindcontroleSub.SelectedTab = tabpageEindcontroleSub1
                    If lsKey = "N1T8b" Then tabEindcontroleSub.SelectedTab = tabpageEindcontroleSub2
                    If lsKey = "N1T8c" Then tabEindcontroleSub.SelectedTab = tabpageEindcontroleInrichting
                Case "N1T22"
                    ToonTabblad(TabComplex, tabpageComplex)
                Case "N1T23"
                    ToonTabblad(tabProjectgegevens, tabpageTekeningenProject)
                    FillTekeningenProject()
                Case "N1T24"
                    ToonTabblad(tabProjectgegevens, tabpageExportMilestones)
                Case "N2T2A", "N2T2AS1"
                    ToonTabblad(tabDeskresearch, tabpageDeskresearchBronnen)
                    FillBronnenDeskresearch()
                Case "N2T2AS2"
                    ToonTabblad(tabDeskresearch, tabpageDeskresearchResultaten)
                Case "N2T2AS3"
                    ToonTabblad(tabDeskresearch, tabpageDeskresearchChecklist)
                Case "N2T2AS4"
                    ToonTabblad(tabDeskresearch, tabpageLocatie)
                Case "N2T2AS5"
                    ToonTabblad(tabDeskresearch, tabpageGerichtop)
                Case "N2", "N2T1", "N2T3"
                    ToonTabblad(tabInventarisatie, tabpageInventarisatieGegevens)
                Case "N2T4"
                    ToonTabblad(tabInventarisatie, tabpageAfronding)
                Case "N2T5"
                    ToonTabblad(tabInventarisatie, tabpageUitsluitingenEnBeperkingen)
                    FillUitsluitingenBeperkingenProject()
                Case "N2T6"
                    ToonTabblad(tabInventarisatie, tabpageAnalyseopdrachten)
                    FillAnalyseOpdrachten("")
                Case "N2T22"
                    ToonTabblad(TabComplex, tabpageComplexInventory)
                    ComplexAddressesLoadFrom3RecordSub("", -1)
            End Select
        Finally
            ' De tabbladhandlers kunnen een andere knoop gekozen hebben; de gekozen knoop blijft.
            If treeProject.SelectedNode IsNot loNode Then treeProject.SelectedNode = loNode
            mbNavigeren = False
        End Try
    End Sub

    ''' <summary>
    ''' Vastleggen: legt de ruimte, de bron of de projectgegevens die bewerkt worden vast, de
    ''' tegenhanger van btnCancel_Click. Bij een fout in de invoer blijft de bewerking open.
    ''' </summary>
    Private Sub btnOpslaan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpslaan.Click
        Dim lbNameChanged As Boolean
        If TabRuimteBronnen.Visible Then
            If TabRuimteBronnen.SelectedTab Is TabPageRuimte OrElse TabRuimteBronnen.SelectedTab Is TabPageRuimteUitslBep Then
                If Not SaveRuimtegegevens(lblRuimteTreeviewIndex.Text, lbNameChanged) Then Exit Sub
                lbDataGewijzigd = True
                SetControlsRuimteChange(False, -1)
            End If
            If TabRuimteBronnen.SelectedTab Is TabPageBronnen Then
                Dim liIndex5Record As Integer = -1
                If Not SaveBrongegevens(lblBronTreeviewIndex.Text, lbNameChanged, liIndex5Record) Then Exit Sub
                lbDataGewijzigd = True
                lsNieuwToegevoegd = "0"
                lstMonsterDelete.Items.Clear()
                SetControlsBronChange(False, -1)
            End If
        End If
        If tabProjectgegevens.Visible Or tabInventarisatie.Visible Or tabDeskresearch.Visible Then
            SaveProjectgegevens()
            lbDataGewijzigd = True
            SetControlsProjectChange(False, -1)
        End If
        gbNietReageren = True
        txtFocusBox.Focus()
        gbNietReageren = False
    End Sub

#End Region

#Region "Ruimten"

    ''' <summary>
    ''' Voegt een ruimte toe aan het eind van de lijst, met een naam die nog niet bestaat, en
    ''' selecteert die voor bewerking.
    ''' </summary>
    Private Sub btnRuimteAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRuimteAdd.Click
        Dim lsNaam As String = ""
        Dim lbBestaat As Boolean
        Do
            lsNaam = RALVORIAInputboxKeuzelijst(TEKST(4546), TEKST(4547), lsNaam, "StandaardNamenRuimteToevoegen.dat", "", gsRALVORIAAlgemeen.liRuimtenaamLengte).Trim
            If lsNaam = "" Then Exit Sub
            If lsNaam.IndexOf("|") > -1 Or lsNaam.IndexOf("#") > -1 Then
                MsgBox("In de teksten mogen geen | en # tekens worden gebruikt! Pas dit aan en probeer opnieuw", MsgBoxStyle.Information, gsSoftwareNaam)
                Continue Do
            End If
            lbBestaat = False
            For liFld As Integer = 1 To NFLDS
                If KEYFLD(liFld) = "1" AndAlso GetField(FLDS(liFld), 1).ToLower = lsNaam.ToLower Then lbBestaat = True
            Next
            If Not lbBestaat Then Exit Do
            MsgBox(TEKST(233), MsgBoxStyle.Information, gsSoftwareNaam)
        Loop

        NFLDS += 1 : giFldsTreeviewIndex += 1
        ReDim Preserve KEYFLD(NFLDS), FLDS(NFLDS), gsFldsTreeviewIndex(NFLDS)
        KEYFLD(NFLDS) = "1"
        gsFldsTreeviewIndex(NFLDS) = giFldsTreeviewIndex
        giRuimteObjectIndex += 1
        Dim lsRecord As String = lsNaam & "||" & BepaalInspecteurNaam() & "||" & giRuimteObjectIndex.ToString & "|"
        If gbComplex Then
            SetField(lsRecord, 29, If(lsNaam.Length > gsRALVORIAAlgemeen.liComplexOverzichtCodeLengte, lsNaam.Substring(0, gsRALVORIAAlgemeen.liComplexOverzichtCodeLengte).Trim, lsNaam))
        End If
        FLDS(NFLDS) = lsRecord
        If Not IsNothing(gsRALVORIAGraphicsMarkerPlusGeneral) Then
            gsRALVORIAGraphicsMarkerPlusGeneral.TextSelectionAdd = lsNaam & "|RUIMTE|0"
        End If

        Dim lsNode As String = "N2R" & gsFldsTreeviewIndex(NFLDS)
        treeProject.Nodes("N0").Nodes("N2").Nodes("N2T3").Nodes.Add(lsNode, lsNaam)
        lbDataGewijzigd = True
        Dim loNodes() As TreeNode = treeProject.Nodes.Find(lsNode, True)
        If loNodes.Length > 0 Then
            treeProject.SelectedNode = loNodes(0)
            loNodes(0).EnsureVisible()
        End If
        SetNodesDisabledComplex(Me)
    End Sub

    ''' <summary>
    ''' Kopieert de gekozen ruimte met haar bronnen naar een nieuwe ruimte onder een nieuwe naam.
    ''' Elke kopie van een bron krijgt een eigen objectcode; monsters gaan niet mee.
    ''' </summary>
    Private Sub mnRuimteKopieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnRuimteKopieren.Click, tstrpMnRuimteKopieren.Click
        If IsNothing(treeProject.SelectedNode) Then Exit Sub
        Dim lsKey As String = treeProject.SelectedNode.Name
        If Not lsKey.StartsWith("N2R") OrElse lsKey.IndexOf("B") > -1 Then
            MsgBox(TEKST(232), MsgBoxStyle.Information, gsSoftwareNaam)
            Exit Sub
        End If
        Dim liRuimte As Integer = -1
        For liFld As Integer = 1 To NFLDS
            If KEYFLD(liFld) = "1" AndAlso gsFldsTreeviewIndex(liFld) = lsKey.Substring(3) Then liRuimte = liFld
        Next
        If liRuimte = -1 Then Exit Sub

        Dim lsNaam As String = GetField(FLDS(liRuimte), 1)
        Do
            lsNaam = RALVORIAInputbox(TEKST(509), TEKST(4547), lsNaam, "", gsRALVORIAAlgemeen.liRuimtenaamLengte).Trim
            If lsNaam = "" Then Exit Sub
            Dim lbBestaat As Boolean = False
            For liFld As Integer = 1 To NFLDS
                If KEYFLD(liFld) = "1" AndAlso GetField(FLDS(liFld), 1).ToLower = lsNaam.ToLower Then lbBestaat = True
            Next
            If Not lbBestaat AndAlso lsNaam.IndexOf("|") = -1 AndAlso lsNaam.IndexOf("#") = -1 Then Exit Do
            MsgBox(TEKST(233), MsgBoxStyle.Information, gsSoftwareNaam)
        Loop

        Dim lsKopieen As New List(Of String)
        Dim lsSleutels As New List(Of String)
        Dim lsRuimte As String = FLDS(liRuimte)
        giRuimteObjectIndex += 1
        SetField(lsRuimte, 1, lsNaam)
        SetField(lsRuimte, 5, giRuimteObjectIndex.ToString)
        lsKopieen.Add(lsRuimte) : lsSleutels.Add("1")
        For liFld As Integer = liRuimte + 1 To NFLDS
            If KEYFLD(liFld) = "1" Then Exit For
            If KEYFLD(liFld) = "2" Then
                Dim lsBron As String = FLDS(liFld)
                giRuimteObjectIndex += 1
                SetField(lsBron, 37, giRuimteObjectIndex.ToString)
                SetField(lsBron, 51, "")
                SetField(lsBron, 52, "")
                lsKopieen.Add(lsBron) : lsSleutels.Add("2")
            End If
        Next

        Dim lsRuimteNode As String = ""
        For liKopie As Integer = 0 To lsKopieen.Count - 1
            NFLDS += 1 : giFldsTreeviewIndex += 1
            ReDim Preserve KEYFLD(NFLDS), FLDS(NFLDS), gsFldsTreeviewIndex(NFLDS)
            KEYFLD(NFLDS) = lsSleutels(liKopie)
            FLDS(NFLDS) = lsKopieen(liKopie)
            gsFldsTreeviewIndex(NFLDS) = giFldsTreeviewIndex
            If liKopie = 0 Then
                lsRuimteNode = "N2R" & giFldsTreeviewIndex
                treeProject.Nodes("N0").Nodes("N2").Nodes("N2T3").Nodes.Add(lsRuimteNode, lsNaam)
            Else
                treeProject.Nodes("N0").Nodes("N2").Nodes("N2T3").Nodes(lsRuimteNode).Nodes.Add(lsRuimteNode & "B" & giFldsTreeviewIndex, GetField(FLDS(NFLDS), 1))
            End If
        Next
        lbDataGewijzigd = True
        Dim loNodes() As TreeNode = treeProject.Nodes.Find(lsRuimteNode, True)
        If loNodes.Length > 0 Then treeProject.SelectedNode = loNodes(0)
    End Sub

    ''' <summary>
    ''' Zet de ruimten, elk met haar bronnen, op alfabetische volgorde van naam, in de lijst en in
    ''' de boom.
    ''' </summary>
    Private Sub mnRuimtenSorteren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnRuimtenSorteren.Click
        Dim lGroepen As New List(Of List(Of Integer))
        Dim lsVoor As New List(Of Integer)
        For liFld As Integer = 1 To NFLDS
            If KEYFLD(liFld) = "1" Then
                lGroepen.Add(New List(Of Integer) From {liFld})
            ElseIf lGroepen.Count > 0 Then
                lGroepen(lGroepen.Count - 1).Add(liFld)
            Else
                lsVoor.Add(liFld)
            End If
        Next
        Dim lGesorteerd = lGroepen.OrderBy(Function(g) GetField(FLDS(g(0)), 1), StringComparer.CurrentCultureIgnoreCase).ToList
        Dim lsKey(NFLDS) As String, lsFlds(NFLDS) As String, lsIndex(NFLDS) As String
        Dim liNieuw As Integer = 0
        For Each liFld As Integer In lsVoor.Concat(lGesorteerd.SelectMany(Function(g) g))
            liNieuw += 1
            lsKey(liNieuw) = KEYFLD(liFld) : lsFlds(liNieuw) = FLDS(liFld) : lsIndex(liNieuw) = gsFldsTreeviewIndex(liFld)
        Next
        KEYFLD = lsKey : FLDS = lsFlds : gsFldsTreeviewIndex = lsIndex

        Dim loRuimten As TreeNode = treeProject.Nodes("N0").Nodes("N2").Nodes("N2T3")
        Dim loNodes As List(Of TreeNode) = loRuimten.Nodes.Cast(Of TreeNode).OrderBy(Function(n) n.Text, StringComparer.CurrentCultureIgnoreCase).ToList
        loRuimten.Nodes.Clear()
        loRuimten.Nodes.AddRange(loNodes.ToArray)
        lbDataGewijzigd = True
    End Sub

#End Region

#Region "Lijsten van het project"

    ' Vult loLijst met lTekst van elk record 1 t/m liAantal dat niet leeg is en, als lsVeld2
    ' gegeven is, dat in veld 2 heeft; loSchaduw houdt per regel de index van het record.
    Private Sub VulLijst(ByVal loLijst As ListBox, ByVal loSchaduw As ListBox, ByVal lsRecords() As String, ByVal liAantal As Integer,
                         ByVal lTekst As Func(Of String, String), Optional ByVal lsVeld2 As String = Nothing)
        loLijst.Items.Clear()
        loSchaduw.Items.Clear()
        For liIndex As Integer = 1 To liAantal
            If lsRecords(liIndex) <> "" AndAlso (lsVeld2 Is Nothing OrElse GetField(lsRecords(liIndex), 2) = lsVeld2) Then
                loLijst.Items.Add(lTekst(lsRecords(liIndex)))
                loSchaduw.Items.Add(liIndex.ToString)
            End If
        Next
    End Sub

    ' De titel of naam van een record in de lijsten: veld 2.
    Private Function Veld2(ByVal lsRecord As String) As String
        Return GetField(lsRecord, 2)
    End Function

    ''' <summary>Vult de lijst notities en afspraken met de titels (veld 2).</summary>
    Public Sub FillNotitiesAfspraken()
        VulLijst(lstNotitiesAfspraken, lstNotitiesAfsprakenSchaduw, gsNotitiesAfspraken, giNrNotitiesAfspraken, AddressOf Veld2)
    End Sub

    ''' <summary>Vult de bronnen van het deskresearch (titel, veld 2).</summary>
    Public Sub FillBronnenDeskresearch()
        VulLijst(lstDeskresearchbron, lstDeskresearchbronSchaduw, gsDeskresearchRecords, giNrDeskresearchRecords, AddressOf Veld2)
    End Sub

    ''' <summary>Vult de tekeningen van het project (naam, veld 2).</summary>
    Public Sub FillTekeningenProject()
        VulLijst(lstTekeningenProject, lstTekeningenProjectShadow, gsTekeningenProject, giNrTekeningenProject, AddressOf Veld2)
    End Sub

    ''' <summary>
    ''' Vult de lijst eerder uitgevoerd onderzoek (en die van de eindcontrole) met de soort (veld 9)
    ''' en het jaar of de datum (veld 3); de schaduwlijst houdt de index.
    ''' </summary>
    Public Sub FillEerderUitgevoerdOnderzoek()
        lstEerderUitgevoerdOnderzoek.Items.Clear()
        lstEerderUitgevoerdOnderzoekEC.Items.Clear()
        lstEerderUitgevoerdOnderzoekSchaduw.Items.Clear()
        For liIndex As Integer = 1 To giNrEerderUitgevoerdOnderzoek
            If gsEerderUitgevoerdOnderzoek(liIndex) <> "" Then
                Dim lsTekst As String = Trim(GetField(gsEerderUitgevoerdOnderzoek(liIndex), 9) & " " & GetField(gsEerderUitgevoerdOnderzoek(liIndex), 3))
                lstEerderUitgevoerdOnderzoek.Items.Add(lsTekst)
                lstEerderUitgevoerdOnderzoekEC.Items.Add(lsTekst)
                lstEerderUitgevoerdOnderzoekSchaduw.Items.Add(liIndex.ToString)
            End If
        Next
        chkEerderUitgevoerd.Checked = lstEerderUitgevoerdOnderzoek.Items.Count > 0 OrElse gsEerderOnderzoekUitgevoerd = "1"
    End Sub

    ' Tekst van een uitsluiting/beperking in een lijst: onderwerp en nader onderzoek (velden 4
    ' en 7), zoals de formulieren het in hun overzicht tonen.
    Private Function UitslBepTekst(ByVal lsRecord As String) As String
        Return Trim(GetField(lsRecord, 4) & " " & GetField(lsRecord, 7))
    End Function

    ''' <summary>De uitsluitingen en beperkingen van het project: records 13 met veld 2 "ALGEMEEN".</summary>
    Public Sub FillUitsluitingenBeperkingenProject()
        VulLijst(lstBeperkingenSep, lstBeperkingenSepShadow, gsUitslBepZBE, giNrUitslBepZBE, AddressOf UitslBepTekst, "ALGEMEEN")
    End Sub

    ''' <summary>De uitsluitingen, beperkingen en ZBE van een ruimte: records 13 met haar index in veld 2.</summary>
    Public Sub FillUitsluitingenBeperkingenZBE(ByVal lsRuimteIndex As String)
        VulLijst(lstUitslBepZBE, lstUitslBepZBEShadow, gsUitslBepZBE, giNrUitslBepZBE, AddressOf UitslBepTekst, lsRuimteIndex)
    End Sub

    ''' <summary>
    ''' Vult de analyseopdrachten (records 17): regel i hoort bij record i + 1, zoals de handlers
    ''' van de lijst lezen. Kolommen: datum (2), status (3), laboratorium (10), opdracht (4).
    ''' </summary>
    Public Sub FillAnalyseOpdrachten(ByVal lsModus As String)
        With lstAnalyseopdrachten
            .BeginUpdate()
            .Items.Clear()
            If .Columns.Count = 0 Then
                .View = View.Details
                .Columns.Add("Datum", 160)
                .Columns.Add("Status", 160)
                .Columns.Add("Laboratorium", 200)
                .Columns.Add("Opdracht", 120)
            End If
            For liIndex As Integer = 1 To giNr17Records
                Dim loItem As New ListViewItem(GetField(gs17Records(liIndex), 2))
                loItem.SubItems.Add(GetField(gs17Records(liIndex), 3))
                loItem.SubItems.Add(GetField(gs17Records(liIndex), 10))
                loItem.SubItems.Add(GetField(gs17Records(liIndex), 4))
                .Items.Add(loItem)
            Next
            .EndUpdate()
        End With
        btnAnalyseopdrachtDelete.Visible = False
        btnAnalyseopdrachtReSend.Visible = False
    End Sub

#End Region

#Region "Bewerken van de lijsten"

    ' Plaatst een bewerkscherm op het scherm van de inspectie, op 80% van het kleinste scherm.
    Private Sub PlaatsBewerkscherm(ByVal lForm As Form)
        Dim liScreenIndex As Integer = gsRALVORIAGeneral.StartUpPositionFormGetIndex(CType(Me, Form))
        If liScreenIndex > -1 Then
            Dim lSize As Size = gsRALVORIAGeneral.StartUpPositionFormGetSmallestScreen
            lForm.Width = lSize.Width * 0.8
            lForm.Height = lSize.Height * 0.8
            lForm.StartPosition = FormStartPosition.Manual
            lForm.Location = Screen.AllScreens(liScreenIndex).Bounds.Location
        End If
    End Sub

    ' Vult de overzichtsboom van een bewerkscherm met de regels van een lijst: "N1I" plus de
    ' schaduwwaarde, en kiest de geselecteerde regel of anders de eerste.
    Private Sub VulOverzicht(ByVal loTree As TreeView, ByVal lsKop As String, ByVal loLijst As ListBox, ByVal loSchaduw As ListBox)
        loTree.Nodes.Clear()
        loTree.Nodes.Add("N0", lsKop)
        For liItem As Integer = 0 To loLijst.Items.Count - 1
            loTree.Nodes("N0").Nodes.Add("N1I" & loSchaduw.Items(liItem).ToString, loLijst.Items(liItem).ToString)
        Next
        loTree.Nodes("N0").Expand()
        loTree.HideSelection = False
        Dim loNodes() As TreeNode = Nothing
        If loLijst.SelectedIndex > -1 Then loNodes = loTree.Nodes.Find("N1I" & loSchaduw.Items(loLijst.SelectedIndex).ToString, True)
        If IsNothing(loNodes) OrElse loNodes.Length = 0 Then
            If loTree.Nodes(0).Nodes.Count > 0 Then loTree.SelectedNode = loTree.Nodes(0).Nodes(0)
        Else
            loTree.SelectedNode = loNodes(0)
        End If
    End Sub

    ''' <summary>
    ''' Notities en afspraken toevoegen, bewerken en verwijderen: het scherm van het deskresearch in
    ''' de stand "NOTITIES", zoals btnDeskresearchbron_click het voor de bronnen opent.
    ''' </summary>
    Public Sub btnNotitiesAfsprakenEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNotitiesAfsprakenEdit.Click, btnNotitiesAfsprakenAdd.Click, btnNotitiesAfsprakenDelete.Click, lstNotitiesAfspraken.DoubleClick
        Dim lForm As New Deskresearchbronnen
        With lForm
            .lblAanroepModus.Text = "NOTITIES"
            .lblConclusie.Text = TEKST(256)
            ShowHide.SetControlsDeskresearch(lForm)
            VulOverzicht(.treeOverzicht, TEKST(561), lstNotitiesAfspraken, lstNotitiesAfsprakenSchaduw)
            .tstrProjectTekeningenShowOnScreenDR.Visible = False
            PlaatsBewerkscherm(lForm)
            StartTimerFotoMapUitlezen("Desk")
            gvFormDeskresearchNotitieTemp = lForm
            .ShowDialog()
        End With
        gvFormDeskresearchNotitieTemp = Nothing
        StopTimerFotoMapUitlezen()
        gbNietReageren = False
        lForm.Dispose()
        FillNotitiesAfspraken()
    End Sub

    ''' <summary>De uitsluitingen en beperkingen van het project bewerken.</summary>
    Public Sub btnBeperkingenSepEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBeperkingenSepEdit.Click, lstBeperkingenSep.DoubleClick
        Dim lForm As New UitsluitingBeperkingAlgemeen
        VulOverzicht(lForm.treeOverzicht, TEKST(3904), lstBeperkingenSep, lstBeperkingenSepShadow)
        lForm.StartupScreenIndex = gsRALVORIAGeneral.StartUpPositionFormGetIndex(CType(Me, Form))
        lForm.ShowDialog()
        lForm.Dispose()
        FillUitsluitingenBeperkingenProject()
    End Sub

    ''' <summary>De uitsluitingen, beperkingen en ZBE van de getoonde ruimte bewerken.</summary>
    Private Sub btnUitslBepZBEEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUitslBepZBEEdit.Click, lstUitslBepZBE.DoubleClick
        Dim lForm As New UitsluitingBeperkingZBE
        lForm.lblIDRuimte.Text = lblRuimteIndexAlgemeen.Text
        VulOverzicht(lForm.treeOverzicht, TEKST(611), lstUitslBepZBE, lstUitslBepZBEShadow)
        lForm.ShowDialog()
        lForm.Dispose()
        FillUitsluitingenBeperkingenZBE(lblRuimteIndexAlgemeen.Text)
    End Sub

    ' De index in gsTekeningenProject van de gekozen tekening, of -1.
    Private Function GekozenTekening() As Integer
        If lstTekeningenProject.SelectedIndex < 0 Then Return -1
        Return CInt(lstTekeningenProjectShadow.Items(lstTekeningenProject.SelectedIndex))
    End Function

    ''' <summary>
    ''' Code (veld 4) en toelichting (veld 5) van de gekozen tekening bewerken, de velden die de
    ''' validatie (ValidateControlsTekeningenProject) vraagt. Zonder gekozen tekening worden
    ''' tekeningen van schijf toegevoegd, zoals een bestand dat op de lijst gesleept wordt.
    ''' </summary>
    Public Sub btnTekeningenProject_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTekeningenProject.Click, lstTekeningenProject.DoubleClick
        Dim liTekening As Integer = GekozenTekening()
        If liTekening < 1 Then
            BestandenVanSchijf(lstTekeningenProject, "Tekeningen|*.jpg;*.jpeg;*.png;*.bmp;*.wmf;*.eps;*.tif;*.gif;*.pdf|Alle bestanden|*.*")
            Exit Sub
        End If
        Dim lsCode As String = RALVORIAInputbox(TEKST(3995), "Code", GetField(gsTekeningenProject(liTekening), 4))
        Dim lsToelichting As String = RALVORIAInputboxMultiline(TEKST(3995), "Toelichting", GetField(gsTekeningenProject(liTekening), 5).Replace("##", vbCrLf))
        If lsCode.IndexOf("|") > -1 Or lsToelichting.IndexOf("|") > -1 Then Exit Sub
        SetField(gsTekeningenProject(liTekening), 4, lsCode)
        SetField(gsTekeningenProject(liTekening), 5, ResolveCarigeReturns(lsToelichting))
        SetControlsProjectChange(True, 0)
    End Sub

    ''' <summary>
    ''' Opent de gekozen tekening: het bestand zelf, het bijbehorende JHT-bestand met de markeringen
    ''' of de tekening in de graphics marker.
    ''' </summary>
    Private Sub btnTekeningenProjectOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTekeningenProjectOpen.Click, btnTekeningenProjectOpenJHT.Click, btnTekeningenProjectGraphicsMarker.Click
        Dim liTekening As Integer = GekozenTekening()
        If liTekening < 1 Then Exit Sub
        Dim lsBestand As String = GetField(gsTekeningenProject(liTekening), 3)
        If sender Is btnTekeningenProjectGraphicsMarker Then
            ToonTekeningInMarker(lsBestand)
            Exit Sub
        End If
        If sender Is btnTekeningenProjectOpenJHT Then lsBestand = gsRALVORIAGeneral.FileNameJPG2JHT(lsBestand, gsDirProjectAktueel)
        If Not File.Exists(gsDirProjectAktueel & lsBestand) Then
            MsgBox(TEKST(3238) & " " & lsBestand, MsgBoxStyle.Information, gsSoftwareNaam)
            Exit Sub
        End If
        Try
            Process.Start(gsDirProjectAktueel & lsBestand)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, gsSoftwareNaam)
        End Try
    End Sub

    ' Opent een tekening van het project in de graphics marker Plus, die eerst geladen wordt als
    ' dat nog niet gebeurd is. De namen van ruimten en bronnen worden aangeboden als tekst.
    Private Sub ToonTekeningInMarker(ByVal lsBestand As String)
        If IsNothing(gsRALVORIAGraphicsMarkerPlusGeneral) Then
            If Not LoadInstanceGraphicsMarkerPlusDLL(gsDirConfigCentraal) OrElse IsNothing(gsRALVORIAGraphicsMarkerPlusGeneral) Then
                MsgBox(TEKST(3010), MsgBoxStyle.Information, gsSoftwareNaam)
                Exit Sub
            End If
            For liFld As Integer = 1 To NFLDS
                If KEYFLD(liFld) = "1" Then gsRALVORIAGraphicsMarkerPlusGeneral.TextSelectionAdd = GetField(FLDS(liFld), 1) & "|RUIMTE|0"
                If KEYFLD(liFld) = "2" Then gsRALVORIAGraphicsMarkerPlusGeneral.TextSelectionAdd = GetField(FLDS(liFld), 1) & "|BRON|0"
            Next
        End If
        With gsRALVORIAGraphicsMarkerPlusGeneral
            .FilePath = gsDirProjectAktueel
            .Filename = lsBestand
            .Projectcode = gsProjnaam
            .EditGraphic()
        End With
    End Sub

    ''' <summary>Toont alle tekeningen van het project op het scherm, in de graphics marker Plus.</summary>
    Public Sub tstrProjectTekeningenShowOnScreen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tstrProjectTekeningenShowOnScreen.Click
        For liIndex As Integer = 1 To giNrTekeningenProject
            If gsTekeningenProject(liIndex) <> "" AndAlso File.Exists(gsDirProjectAktueel & GetField(gsTekeningenProject(liIndex), 3)) Then
                ToonTekeningInMarker(GetField(gsTekeningenProject(liIndex), 3))
            End If
        Next
    End Sub

    Private Sub OpenProjectfolderToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenProjectfolderToolStripMenuItem.Click
        Try
            Process.Start(gsDirProjectAktueel)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, gsSoftwareNaam)
        End Try
    End Sub

    ''' <summary>
    ''' Kiest een foto van schijf voor het project, de ruimte of de bron: SelectFotoAll kopieert
    ''' haar in de projectmap en legt haar vast.
    ''' </summary>
    Private Sub btnSelectFoto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnProjectSelectFoto.Click, btnRuimteSelectFoto.Click, btnBronSelectFoto.Click
        SelectFotoAll(sender, "")
    End Sub

    ' Kiest bestanden van schijf, vanuit de projectenmap, en geeft ze aan
    ' ListboxDragDrop, als waren ze op loDoel gesleept.
    Private Sub BestandenVanSchijf(ByVal loDoel As Control, ByVal lsFilter As String)
        OpenFileDialog1.InitialDirectory = gsDirProject
        OpenFileDialog1.Multiselect = True
        OpenFileDialog1.Filter = lsFilter
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim loData As New DataObject(DataFormats.FileDrop, OpenFileDialog1.FileNames)
        ListboxDragDrop(loDoel, New DragEventArgs(loData, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

#End Region

End Class

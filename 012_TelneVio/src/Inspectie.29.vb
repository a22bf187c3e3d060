Imports System.IO

Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form

#Region "Bronnen"

    ''' <summary>
    ''' Zet de uitvoerende inspecteurs van de bron (veld 5, met "#", "," of ";" gescheiden) aan in de
    ''' lijst; een naam die de lijst niet kent wordt toegevoegd. Zonder naam geldt de inspecteur
    ''' van BepaalInspecteurNaam.
    ''' </summary>
    Public Sub SetUitvoerendInspecteur(ByVal lsAccount As String, ByVal lsModus As String)
        If lsModus <> "FILL" Then Exit Sub
        If lsAccount.Trim = "" Then lsAccount = BepaalInspecteurNaam()
        With chlbBronUitvoerendInspecteur
            For liItem As Integer = 0 To .Items.Count - 1
                .SetItemChecked(liItem, False)
            Next
            For Each lsNaam As String In lsAccount.Split(New Char() {"#"c, ","c, ";"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim liGevonden As Integer = -1
                For liItem As Integer = 0 To .Items.Count - 1
                    If .Items(liItem).ToString.Trim.ToLower = lsNaam.Trim.ToLower Then liGevonden = liItem
                Next
                If liGevonden = -1 Then liGevonden = .Items.Add(lsNaam.Trim)
                .SetItemChecked(liGevonden, True)
            Next
        End With
    End Sub

    Private Sub chkbBronFotosOpKantoor_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        SetControlsBronChange(True, 1)
    End Sub

    Private Sub chkbRuimteFotosOpKantoor_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        SetControlsRuimteChange(True, 0)
    End Sub

    ''' <summary>De waarde van een cel als tekst; "" voor een lege cel of een rij of kolom die er niet is.</summary>
    Public Function GetDGVCell(ByVal ldgv As DataGridView, ByVal liRow As Integer, ByVal liColumn As Integer) As String
        Try
            Dim loValue As Object = ldgv.Rows(liRow).Cells(liColumn).Value
            If IsNothing(loValue) OrElse IsDBNull(loValue) Then Return ""
            Return loValue.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Een gegeven van standaardbron liCode (gsStandaardbronnen): de gegevens zijn velden
    ''' "naam=waarde" gescheiden door "|"; de naam telt zonder hoofdletters. Zonder veld "naam" is de
    ''' omschrijving van de standaardbron de naam.
    ''' </summary>
    Public Function GetFieldStandaardBron(ByVal lsNaam As String, ByVal liCode As Integer) As String
        If liCode < 1 OrElse liCode > giNrStandaardbronnen Then Return ""
        For Each lsVeld As String In gsStandaardbronnen(liCode).Data.Split("|"c)
            If lsVeld.IndexOf("=") > 0 AndAlso lsVeld.Substring(0, lsVeld.IndexOf("=")).Trim.ToLower = lsNaam.ToLower Then
                Return lsVeld.Substring(lsVeld.IndexOf("=") + 1).Trim
            End If
        Next
        If lsNaam.ToLower = "naam" Then Return gsStandaardbronnen(liCode).Omschrijving
        If lsNaam.ToLower = "omschrijving" Then Return gsStandaardbronnen(liCode).Omschrijving
        Return ""
    End Function

    ''' <summary>
    ''' Het keuzescherm voor een nieuwe bron: een nieuwe naam, een kopie van een bron van het
    ''' project of een standaardbron. Geeft de naam, het recordnummer van de bron ("BESTAANDEBRON")
    ''' of het nummer van de standaardbron ("STANDAARDBRON") terug, en "" bij annuleren.
    ''' </summary>
    Public Function CreateNewObject(ByRef lsTekst As String) As String
        Dim lForm As New CreateNewObjectClass
        Dim lsRecords As New List(Of Integer)
        lsTekst = ""
        With lForm
            .lstEerderAangemaakteBronnen.Items.Clear()
            For liFld As Integer = 1 To NFLDS
                If KEYFLD(liFld) = "2" Then
                    .lstEerderAangemaakteBronnen.Items.Add(GetField(FLDS(liFld), 1) & If(GetField(FLDS(liFld), 40) <> "", " (" & GetField(FLDS(liFld), 40) & ")", ""))
                    lsRecords.Add(liFld)
                End If
            Next
            .treeStandaardbronnen.Nodes.Clear()
            For liCode As Integer = 1 To giNrStandaardbronnen
                Dim lsCategorie As String = "C" & gsStandaardbronnen(liCode).Categorie
                If Not .treeStandaardbronnen.Nodes.ContainsKey(lsCategorie) Then .treeStandaardbronnen.Nodes.Add(lsCategorie, gsStandaardbronnen(liCode).Categorie)
                Dim loBron As TreeNode = .treeStandaardbronnen.Nodes(lsCategorie).Nodes.Add(liCode.ToString, GetFieldStandaardBron("naam", liCode))
                For Each lsVeld As String In gsStandaardbronnen(liCode).Data.Split("|"c)
                    If lsVeld.IndexOf("=") > 0 Then loBron.Nodes.Add("D" & liCode.ToString & "_" & loBron.Nodes.Count, lsVeld.Replace("=", ": "))
                Next
            Next
            If .ShowDialog(Me) <> DialogResult.OK Then
                .Dispose()
                Return ""
            End If
            Dim lsResult As String = ""
            Select Case .TabNieuwObjectAanmaken.SelectedTab.Name.ToLower
                Case "tabpagekopiebestaande"
                    lsTekst = "BESTAANDEBRON"
                    lsResult = lsRecords(.lstEerderAangemaakteBronnen.SelectedIndex).ToString
                Case "tabpagestandaardbron"
                    lsTekst = "STANDAARDBRON"
                    lsResult = .treeStandaardbronnen.SelectedNode.Name
                Case Else
                    lsTekst = "NIEUWEBRON"
                    lsResult = .txtObjectNaam.Text.Trim.Replace("|", "").Replace("#", "")
            End Select
            .Dispose()
            Return lsResult
        End With
    End Function

    ''' <summary>
    ''' Bij een kopie van een bron (objectcode lsOudeCode naar lsNieuweCode) worden, volgens de
    ''' instellingen VerwijsMateriaalmonstersAlsVMBijKopie en HandhaafVMmonstersBijKopie, de
    ''' materiaalmonsters van het origineel visuele monsters van de kopie die ernaar verwijzen, en
    ''' blijven de visuele monsters van het origineel ook bij de kopie.
    ''' </summary>
    Public Sub VerwijsMateriaalmonstersAlsVMBijKopieEtc(ByVal lsOudeCode As String, ByVal lsNieuweCode As String)
        If lsOudeCode = "" Then Exit Sub
        Dim liAantal As Integer = giNr14Records
        For liIndex As Integer = 1 To liAantal
            If Not gs14Records(liIndex).StartsWith("14|" & lsOudeCode & "|") Then Continue For
            Dim lsType As String = GetField(gs14Records(liIndex), 3)
            Dim lsReferentie As String
            If lsType = "1" AndAlso gsVerwijsMateriaalmonstersAlsVMBijKopie = "1" Then
                lsReferentie = GetField(gs14Records(liIndex), 4)
            ElseIf lsType = "5" AndAlso gsHandhaafVMmonstersBijKopie = "1" Then
                lsReferentie = GetField(gs14Records(liIndex), 10)
            Else
                Continue For
            End If
            Dim lsRecord As String = gs14Records(liIndex)
            giMonsterIndex += 1
            giNr14Records += 1
            ReDim Preserve gs14Records(giNr14Records)
            SetField(lsRecord, 2, lsNieuweCode)
            SetField(lsRecord, 3, "5")
            SetField(lsRecord, 5, giNr14Records.ToString)
            SetField(lsRecord, 6, "")
            SetField(lsRecord, 10, lsReferentie)
            SetField(lsRecord, 19, giMonsterIndex.ToString)
            SetField(lsRecord, 20, "")
            SetField(lsRecord, 21, "")
            gs14Records(giNr14Records) = lsRecord
        Next
    End Sub

#End Region

#Region "Monsters"

    ' De soorten monsters in de volgorde van hun code (veld 3 van een monsterrecord, 1 t/m 5).
    Private ReadOnly msMonsterTypen() As String = {"Materiaalmonster", "Luchtmonster", "Kleefmonster", "Veegmonster", "Visueel monster"}

    Private Function MonsterTypeTekst(ByVal lsCode As String) As String
        Dim liCode As Integer
        If Integer.TryParse(lsCode, liCode) AndAlso liCode >= 1 AndAlso liCode <= msMonsterTypen.Length Then Return msMonsterTypen(liCode - 1)
        Return lsCode
    End Function

    Private Function MonsterTypeCode(ByVal lsTekst As String) As String
        For liCode As Integer = 1 To msMonsterTypen.Length
            If msMonsterTypen(liCode - 1).ToLower = lsTekst.Trim.ToLower Then Return liCode.ToString
        Next
        Return lsTekst
    End Function

    ' Welke kolom van dgvBronMonsters bij welk veld van een monsterrecord (14) hoort.
    Private Function MonsterKolommen() As Dictionary(Of DataGridViewColumn, Integer)
        Return New Dictionary(Of DataGridViewColumn, Integer) From {
            {Monstercode, 4}, {MonsterVolgnummer, 5}, {Barcode, 6}, {Materiaal, 7}, {Opmerking, 8},
            {Hechtgebondenheid, 9}, {ReferentieMonster, 10}, {LocatieinRuimte, 11}, {EnriaRuimteVoorMonster, 12},
            {DatumMonstername, 13}, {TijdstipMonstername, 14}, {VerpakkingsMateriaal, 15}, {EnriaMonsterID, 16},
            {BemonsterdVolume, 18}, {Index, 19}, {DateTimeStamp, 20}, {Pseudonummer, 21}, {DisableCommitmentFotos, 22},
            {EindtijdMonstername, 23}, {Plaatsomschrijving, 24}, {Pompnummer, 25}, {Instrument, 26},
            {Filtertype, 27}, {DisableCommitmentFoto, 28}, {DebietStart, 29}, {DebietEind, 30}}
    End Function

    ' Een waarde in een keuzekolom moet in haar lijst staan.
    Private Sub ZetKeuze(ByVal loKolom As DataGridViewComboBoxColumn, ByVal lsWaarde As String)
        If lsWaarde <> "" AndAlso Not loKolom.Items.Contains(lsWaarde) Then loKolom.Items.Add(lsWaarde)
    End Sub

    ''' <summary>
    ''' Vult het monstergrid met de monsters (records 14) van de bron (veld 37 van lsField) en de
    ''' lijst van hun foto's (records 18).
    ''' </summary>
    Public Sub FillBrongegevensMonsters(ByVal lsField As String)
        Dim lsBronIndex As String = GetField(lsField, 37)
        Dim loKolommen As Dictionary(Of DataGridViewColumn, Integer) = MonsterKolommen()
        ' Samples are typed into the grid's new row only with input method "0"; the other methods
        ' add them through the dialog, and SaveBrongegevens then counts every row as a sample.
        dgvBronMonsters.AllowUserToAddRows = (gsMonsterinvoerMethode = "0")
        dgvBronMonsters.Rows.Clear()
        lstMonsterDelete.Items.Clear()
        lstMonsterFotosAll.Items.Clear()
        lstMonsterFotosDeleted.Items.Clear()
        For Each lsType As String In msMonsterTypen
            ZetKeuze(Monstertype, lsType)
        Next
        Dim lsIndexen As New List(Of String)
        For liIndex As Integer = 1 To giNr14Records
            If gs14Records(liIndex) <> "" AndAlso gs14Records(liIndex).StartsWith("14|" & lsBronIndex & "|") Then
                Dim lsRecord As String = gs14Records(liIndex)
                Dim liRow As Integer = dgvBronMonsters.Rows.Add()
                With dgvBronMonsters.Rows(liRow)
                    Dim lsTypeTekst As String = MonsterTypeTekst(GetField(lsRecord, 3))
                    ZetKeuze(Monstertype, lsTypeTekst)
                    .Cells(Monstertype.Index).Value = lsTypeTekst
                    ZetKeuze(Materiaal, GetField(lsRecord, 7))
                    ZetKeuze(ReferentieMonster, GetField(lsRecord, 10))
                    For Each loKolom As KeyValuePair(Of DataGridViewColumn, Integer) In loKolommen
                        .Cells(loKolom.Key.Index).Value = GetField(lsRecord, loKolom.Value)
                    Next
                    .Cells(Index14Record.Index).Value = GetField(lsRecord, 19)
                End With
                lsIndexen.Add(GetField(lsRecord, 19))
            End If
        Next
        For liIndex As Integer = 1 To giNr18Records
            If gs18Records(liIndex) <> "" AndAlso lsIndexen.Contains(GetField(gs18Records(liIndex), 2)) Then
                lstMonsterFotosAll.Items.Add(gs18Records(liIndex))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Schrijft het monstergrid terug naar de monsterrecords van de bron: een rij met een bekend
    ''' monsterindex (veld 19) werkt haar record bij, een nieuwe rij wordt een nieuw record, en de
    ''' verwijderde monsters vervallen met hun foto's.
    ''' </summary>
    Public Sub SaveBronMonsters(ByVal lsBronIndex As String)
        Dim loKolommen As Dictionary(Of DataGridViewColumn, Integer) = MonsterKolommen()
        Dim lsVerwijderd As New List(Of String)
        For Each loItem As Object In lstMonsterDelete.Items
            lsVerwijderd.Add(loItem.ToString)
        Next
        Dim lsIndexen As New List(Of String)(lsVerwijderd)
        For liIndex As Integer = 1 To giNr14Records
            If gs14Records(liIndex).StartsWith("14|" & lsBronIndex & "|") Then
                lsIndexen.Add(GetField(gs14Records(liIndex), 19))
                If lsVerwijderd.Contains(GetField(gs14Records(liIndex), 19)) Then gs14Records(liIndex) = ""
            End If
        Next

        For liRow As Integer = 0 To dgvBronMonsters.Rows.Count - 1
            If dgvBronMonsters.Rows(liRow).IsNewRow Then Continue For
            If GetDGVCell(dgvBronMonsters, liRow, Monstercode.Index) = "" Then Continue For
            Dim lsIndex As String = GetDGVCell(dgvBronMonsters, liRow, Index.Index)
            If lsIndex = "" Then
                giMonsterIndex += 1
                lsIndex = giMonsterIndex.ToString
                dgvBronMonsters.Rows(liRow).Cells(Index.Index).Value = lsIndex
                dgvBronMonsters.Rows(liRow).Cells(Index14Record.Index).Value = lsIndex
            End If
            Dim liRecord As Integer = -1
            For liIndex As Integer = 1 To giNr14Records
                If gs14Records(liIndex).StartsWith("14|" & lsBronIndex & "|") AndAlso GetField(gs14Records(liIndex), 19) = lsIndex Then liRecord = liIndex
            Next
            If liRecord = -1 Then
                giNr14Records += 1
                ReDim Preserve gs14Records(giNr14Records)
                liRecord = giNr14Records
                gs14Records(liRecord) = "14|" & lsBronIndex & "|"
                dgvBronMonsters.Rows(liRow).Cells(MonsterVolgnummer.Index).Value = liRecord.ToString
            End If
            Dim lsRecord As String = gs14Records(liRecord)
            SetField(lsRecord, 3, MonsterTypeCode(GetDGVCell(dgvBronMonsters, liRow, Monstertype.Index)))
            For Each loKolom As KeyValuePair(Of DataGridViewColumn, Integer) In loKolommen
                SetField(lsRecord, loKolom.Value, GetDGVCell(dgvBronMonsters, liRow, loKolom.Key.Index).Replace("|", "").Replace(vbCrLf, "##"))
            Next
            gs14Records(liRecord) = lsRecord
            lsIndexen.Add(lsIndex)
        Next
        Dim lsOver As New List(Of String)
        For liIndex As Integer = 1 To giNr14Records
            If gs14Records(liIndex) <> "" Then lsOver.Add(gs14Records(liIndex))
        Next
        giNr14Records = lsOver.Count
        ReDim gs14Records(giNr14Records)
        For liIndex As Integer = 1 To giNr14Records
            gs14Records(liIndex) = lsOver(liIndex - 1)
        Next

        ' De foto's van de monsters van deze bron staan in lstMonsterFotosAll.
        Dim lsFotos As New List(Of String)
        For liIndex As Integer = 1 To giNr18Records
            If gs18Records(liIndex) <> "" AndAlso Not lsIndexen.Contains(GetField(gs18Records(liIndex), 2)) Then lsFotos.Add(gs18Records(liIndex))
        Next
        For Each loItem As Object In lstMonsterFotosAll.Items
            lsFotos.Add(loItem.ToString)
        Next
        giNr18Records = lsFotos.Count
        ReDim gs18Records(giNr18Records)
        For liIndex As Integer = 1 To giNr18Records
            gs18Records(liIndex) = lsFotos(liIndex - 1)
        Next
        lstMonsterDelete.Items.Clear()
        lstMonsterFotosDeleted.Items.Clear()
    End Sub

    ''' <summary>
    ''' Een monstercode volgens de autonummering (ConfigAutoNummering.ini, [OpmaakType1..5]):
    ''' voorloper, het volgnummer met NrDigits cijfers en het achtervoegsel. Het volgnummer begint
    ''' bij de starttelling van het project en slaat codes over die al gebruikt zijn.
    ''' </summary>
    Private Function VolgendeMonstercode(ByVal lsTypeCode As String, ByVal lsAlGehad As String) As String
        Dim lsVoorloper As String = ""
        Dim lsAchtervoegsel As String = ""
        Dim liDigits As Integer = 0
        Try
            Dim loIni As New iniFile(CheckCfgMap("ConfigAutoNummering.ini"))
            lsVoorloper = loIni.GetString("OpmaakType" & lsTypeCode, "Voorloper", "")
            lsAchtervoegsel = loIni.GetString("OpmaakType" & lsTypeCode, "Achtervoegsel", "")
            Integer.TryParse(loIni.GetString("OpmaakType" & lsTypeCode, "NrDigits", "0"), liDigits)
        Catch ex As Exception
        End Try
        Dim liNummer As Long = 1
        Long.TryParse(gsProjectMonsterTellerStart, liNummer)
        If liNummer < 1 Then liNummer = 1
        Do
            Dim lsCode As String = lsVoorloper & liNummer.ToString(New String("0"c, Math.Max(liDigits, 1))) & lsAchtervoegsel
            If lsAlGehad.ToLower.IndexOf("|" & lsCode.ToLower & "#") = -1 Then Return lsCode
            liNummer += 1
        Loop
    End Function

    ''' <summary>
    ''' Voegt liAantal monsters toe aan het monstergrid van de bron. Een opgegeven naam geldt voor
    ''' één monster; anders krijgt elk monster een code van de autonummering. Bij scannen
    ''' (lsBarcodes) krijgt elk monster een van de gescande barcodes. Geeft het aantal terug.
    ''' </summary>
    Public Function BronMonsterAddSamples(ByVal lsModus As String, ByVal lvForm As Inspectie, ByVal liAantal As Integer, ByVal lsNaam As String, ByVal lsType As String,
                                          ByVal lsReferentie As String, ByVal lsMateriaal As String, ByVal lsBarcode As String, ByVal ldStart As Date, ByVal ldEind As Date,
                                          ByVal lsBarcodes() As String, ByVal lsPlaats As String, ByVal lsPompnummer As String, ByVal lsInstrument As String,
                                          ByVal lsFiltertype As String, ByVal lsDebietStart As String, ByVal lsDebietEind As String) As Integer
        If Not IsNothing(lsBarcodes) Then liAantal = lsBarcodes.Length
        If liAantal < 1 Then Return 0
        Dim lsTypeCode As String = MonsterTypeCode(lsType)
        Dim lsTypeTekst As String = MonsterTypeTekst(lsTypeCode)
        ZetKeuze(Monstertype, lsTypeTekst)
        ZetKeuze(Materiaal, lsMateriaal)
        ZetKeuze(ReferentieMonster, lsReferentie)
        For liMonster As Integer = 1 To liAantal
            Dim lsCode As String = lsNaam
            If lsCode = "" Or liAantal > 1 Then lsCode = VolgendeMonstercode(lsTypeCode, GetSamplesAlreadyDone(""))
            giMonsterIndex += 1
            Dim liRow As Integer = dgvBronMonsters.Rows.Add()
            With dgvBronMonsters.Rows(liRow)
                .Cells(Monstertype.Index).Value = lsTypeTekst
                .Cells(Monstercode.Index).Value = lsCode
                .Cells(ReferentieMonster.Index).Value = lsReferentie
                .Cells(Materiaal.Index).Value = lsMateriaal
                .Cells(Barcode.Index).Value = If(IsNothing(lsBarcodes), lsBarcode, lsBarcodes(liMonster - 1))
                .Cells(Index.Index).Value = giMonsterIndex.ToString
                .Cells(Index14Record.Index).Value = giMonsterIndex.ToString
                .Cells(DatumMonstername.Index).Value = Format(ldStart, "dd-MM-yyyy")
                .Cells(TijdstipMonstername.Index).Value = Format(ldStart, "HH:mm")
                .Cells(DateTimeStamp.Index).Value = Format(Now, "yyyyMMddHHmmss")
                .Cells(Plaatsomschrijving.Index).Value = lsPlaats
                If lsTypeCode = "2" Then
                    .Cells(EindtijdMonstername.Index).Value = Format(ldEind, "HH:mm")
                    .Cells(Pompnummer.Index).Value = lsPompnummer
                    .Cells(Instrument.Index).Value = lsInstrument
                    .Cells(Filtertype.Index).Value = lsFiltertype
                    .Cells(DebietStart.Index).Value = lsDebietStart
                    .Cells(DebietEind.Index).Value = lsDebietEind
                End If
            End With
        Next
        CheckBarcodesSamplesAndSetBarcodeButtons()
        Return liAantal
    End Function

#End Region

#Region "Eindcontrole per bron"

    Private Function ECOpname(ByVal liNr As Integer) As RadioButton()
        Return New RadioButton() {CType(Controls.Find("optECOpnameYes" & liNr, True)(0), RadioButton), CType(Controls.Find("optECOpnameNo" & liNr, True)(0), RadioButton)}
    End Function

    Private Function ECBouwdeel(ByVal liNr As Integer) As RadioButton()
        Return New RadioButton() {CType(Controls.Find("optECBouwdeelYes" & liNr, True)(0), RadioButton), CType(Controls.Find("optECBouwdeelNo" & liNr, True)(0), RadioButton)}
    End Function

    ' "1" voor ja, "0" voor nee, "" zonder keuze.
    Private Function JaNee(ByVal loOpties() As RadioButton) As String
        If loOpties(0).Checked Then Return "1"
        If loOpties(1).Checked Then Return "0"
        Return ""
    End Function

    ''' <summary>
    ''' Vult de visuele inspectie en de bouwdelen van de eindcontrole van de bron uit haar record
    ''' 15: per opname ja/nee en toelichting, per bouwdeel ja/nee, resultaat en toelichting.
    ''' </summary>
    Public Sub FillBrongegevensECVisueleInspectie(ByVal lsField As String)
        Dim lsRecord As String = ""
        For liIndex As Integer = 1 To giNr15Records
            If gs15Records(liIndex).StartsWith("15|" & GetField(lsField, 37) & "|") Then lsRecord = gs15Records(liIndex)
        Next
        For liNr As Integer = 1 To 7
            Dim loOpties() As RadioButton = ECOpname(liNr)
            Dim lsWaarde As String = GetField(lsRecord, 2 + liNr * 2 - 1)
            loOpties(0).Checked = (lsWaarde = "1")
            loOpties(1).Checked = (lsWaarde = "0")
            Controls.Find("txtECOpname" & liNr, True)(0).Text = GetField(lsRecord, 3 + liNr * 2 - 1).Replace("##", vbCrLf)
        Next
        For liNr As Integer = 1 To 12
            Dim liVeld As Integer = 17 + (liNr - 1) * 3
            Dim loOpties() As RadioButton = ECBouwdeel(liNr)
            loOpties(0).Checked = (GetField(lsRecord, liVeld) = "1")
            loOpties(1).Checked = (GetField(lsRecord, liVeld) = "0")
            Controls.Find("cmbECBouwdeel" & liNr, True)(0).Text = GetField(lsRecord, liVeld + 1)
            Controls.Find("txtECBouwdeel" & liNr, True)(0).Text = GetField(lsRecord, liVeld + 2).Replace("##", vbCrLf)
        Next
    End Sub

    ''' <summary>Schrijft de eindcontrole van de bron terug in haar record 15.</summary>
    Public Sub SaveBronECVisueleInspectie(ByVal lsBronIndex As String)
        If Not gsFlagEindcontrole Then Exit Sub
        Dim lsRecord As String = "15|" & lsBronIndex & "|"
        For liNr As Integer = 1 To 7
            lsRecord &= JaNee(ECOpname(liNr)) & "|" & ResolveCarigeReturns(Controls.Find("txtECOpname" & liNr, True)(0).Text) & "|"
        Next
        For liNr As Integer = 1 To 12
            lsRecord &= JaNee(ECBouwdeel(liNr)) & "|" & Controls.Find("cmbECBouwdeel" & liNr, True)(0).Text & "|" & ResolveCarigeReturns(Controls.Find("txtECBouwdeel" & liNr, True)(0).Text) & "|"
        Next
        For liIndex As Integer = 1 To giNr15Records
            If gs15Records(liIndex).StartsWith("15|" & lsBronIndex & "|") Then
                gs15Records(liIndex) = lsRecord
                Exit Sub
            End If
        Next
        giNr15Records += 1
        ReDim Preserve gs15Records(giNr15Records)
        gs15Records(giNr15Records) = lsRecord
    End Sub

#End Region

#Region "Barcodes"

    ''' <summary>
    ''' Verzamelt de barcodes van ruimten (veld 28), bronnen (veld 62) en monsters (veld 6) als
    ''' "soort|barcode|sleutel|" in lsBarcodes (1 t/m liAantal). liAlle is het aantal barcodes;
    ''' lsSoort beperkt tot "SUBLOC", "SOURCE" of "SAMPLE", lsZoek tot één barcode.
    ''' </summary>
    Public Sub GetBarcodes(ByRef lsBarcodes() As String, ByRef liAantal As Integer, ByRef liAlle As Integer, ByVal lsSoort As String, ByVal lsZoek As String)
        Dim lsLijst As New List(Of String)
        For liFld As Integer = 1 To NFLDS
            If KEYFLD(liFld) = "1" AndAlso GetField(FLDS(liFld), 28) <> "" Then lsLijst.Add("SUBLOC|" & GetField(FLDS(liFld), 28) & "|" & gsFldsTreeviewIndex(liFld) & "|")
            If KEYFLD(liFld) = "2" AndAlso GetField(FLDS(liFld), 62) <> "" Then lsLijst.Add("SOURCE|" & GetField(FLDS(liFld), 62) & "|" & gsFldsTreeviewIndex(liFld) & "|")
        Next
        For liIndex As Integer = 1 To giNr14Records
            If GetField(gs14Records(liIndex), 6) <> "" Then lsLijst.Add("SAMPLE|" & GetField(gs14Records(liIndex), 6) & "|" & GetField(gs14Records(liIndex), 19) & "|")
        Next
        liAlle = lsLijst.Count
        liAantal = 0
        ReDim lsBarcodes(0)
        For Each lsBarcode As String In lsLijst
            If lsSoort <> "" AndAlso GetField(lsBarcode, 1) <> lsSoort Then Continue For
            If lsZoek <> "" AndAlso GetField(lsBarcode, 2).ToLower <> lsZoek.ToLower Then Continue For
            liAantal += 1
            ReDim Preserve lsBarcodes(liAantal)
            lsBarcodes(liAantal) = lsBarcode
        Next
    End Sub

    ''' <summary>
    ''' True als lsBarcode nergens anders in het project voorkomt dan bij het item zelf (soort
    ''' lsSoort met sleutel lsEigen). Voor de bron die bewerkt wordt gelden de monsters uit het grid
    ''' (laMonsters: "barcode|index|", verwijderd als "DELETE###|index|"). Bij een dubbele barcode
    ''' zegt lsWaarschuwing waar hij al staat.
    ''' </summary>
    Public Function CheckBarcodeUnique(ByVal lsBarcode As String, ByVal lsSoort As String, ByVal lsEigen As String, ByRef lsWaarschuwing As String,
                                       Optional ByVal liNrMonsters As Integer = 0, Optional ByVal laMonsters() As String = Nothing) As Boolean
        lsWaarschuwing = ""
        Dim lsGrid As New List(Of String)
        For liMonster As Integer = 1 To liNrMonsters
            If Not laMonsters(liMonster).StartsWith("DELETE###|") Then lsGrid.Add(laMonsters(liMonster))
        Next
        Dim lsBarcodes() As String = Nothing
        Dim liAantal, liAlle As Integer
        GetBarcodes(lsBarcodes, liAantal, liAlle, "", lsBarcode)
        For liIndex As Integer = 1 To liAantal
            Dim lsItemSoort As String = GetField(lsBarcodes(liIndex), 1)
            Dim lsItemSleutel As String = GetField(lsBarcodes(liIndex), 3)
            If lsItemSoort = lsSoort AndAlso lsItemSleutel = lsEigen Then Continue For
            If lsItemSoort = "SAMPLE" AndAlso liNrMonsters > 0 Then
                ' Monsters van de getoonde bron tellen zoals het grid ze nu heeft.
                Dim lbVanDezeBron As Boolean = False
                For Each lsRecord As String In gs14Records.Skip(1).Take(giNr14Records)
                    If lsRecord.StartsWith("14|" & lblBronIndexAlgemeen.Text & "|") AndAlso GetField(lsRecord, 19) = lsItemSleutel Then lbVanDezeBron = True
                Next
                If lbVanDezeBron Then Continue For
            End If
            lsWaarschuwing = lsBarcode & " (" & lsItemSoort & ")"
            Return False
        Next
        Dim liGevonden As Integer = 0
        For Each lsMonster As String In lsGrid
            If GetField(lsMonster, 1).ToLower = lsBarcode.ToLower AndAlso Not (lsSoort = "SAMPLE" AndAlso GetField(lsMonster, 2) = lsEigen) Then liGevonden += 1
        Next
        If liGevonden > 0 Then
            lsWaarschuwing = lsBarcode & " (SAMPLE)"
            Return False
        End If
        Return True
    End Function

    ' Leest één barcode: een scanner typt de code als toetsaanslagen in het invoerveld.
    Private Function LeesBarcode(ByVal lsVraag As String) As String
        Return RALVORIAInputbox(TEKST(3282), lsVraag, "").Trim
    End Function

    ''' <summary>
    ''' De barcodefuncties van het scherm. "ScanMultiAddSamples": elke gescande barcode wordt een
    ''' nieuw monster van de getoonde bron (tot een lege scan), met "CHANGED" als er monsters zijn
    ''' bijgekomen. "ScanAndSearchItem": de ruimte, bron of het monster met de gescande barcode
    ''' wordt gekozen. "ShowBarcodesAndScan": toont alle barcodes en zoekt daarna een gescande op.
    ''' </summary>
    Public Function ScanBarcodeAndHandle(ByVal lsModus As String, ByVal lvForm As Inspectie) As String
        Select Case lsModus
            Case "ScanMultiAddSamples"
                Dim lsGescand As New List(Of String)
                Do
                    Dim lsBarcode As String = LeesBarcode(TEKST(3301))
                    If lsBarcode = "" Then Exit Do
                    Dim lsWaarschuwing As String = ""
                    If lsGescand.Contains(lsBarcode) OrElse Not CheckBarcodeUnique(lsBarcode, "SAMPLE", "", lsWaarschuwing) Then
                        MsgBox(TEKST(3314) & " " & lsBarcode, MsgBoxStyle.Information, gsSoftwareNaam)
                        Continue Do
                    End If
                    lsGescand.Add(lsBarcode)
                Loop
                If lsGescand.Count = 0 Then Return ""
                BronMonsterAddSamples("SCAN", lvForm, lsGescand.Count, "", msMonsterTypen(0), "", "", "", Now, Now, lsGescand.ToArray, "", "", "", "", "", "")
                Return "CHANGED"
            Case "ShowBarcodesAndScan"
                Dim lsBarcodes() As String = Nothing
                Dim liAantal, liAlle As Integer
                GetBarcodes(lsBarcodes, liAantal, liAlle, "", "")
                Dim lsLijst As String = ""
                For liIndex As Integer = 1 To liAantal
                    lsLijst &= GetField(lsBarcodes(liIndex), 1) & ": " & GetField(lsBarcodes(liIndex), 2) & vbCrLf
                Next
                MsgBox(lsLijst, MsgBoxStyle.Information, gsSoftwareNaam)
                Return ScanBarcodeAndHandle("ScanAndSearchItem", lvForm)
            Case "ScanAndSearchItem"
                Dim lsBarcode As String = LeesBarcode(TEKST(3282))
                If lsBarcode = "" Then Return ""
                Dim lsBarcodes() As String = Nothing
                Dim liAantal, liAlle As Integer
                GetBarcodes(lsBarcodes, liAantal, liAlle, "", lsBarcode)
                If liAantal = 0 Then
                    MsgBox(TEKST(3286) & " " & lsBarcode, MsgBoxStyle.Information, gsSoftwareNaam)
                    Return "NOTFOUND"
                End If
                Dim lsSleutel As String = GetField(lsBarcodes(1), 3)
                Dim lsNode As String = ""
                Select Case GetField(lsBarcodes(1), 1)
                    Case "SUBLOC"
                        lsNode = "N2R" & lsSleutel
                    Case "SOURCE"
                        lsNode = "B" & lsSleutel
                    Case "SAMPLE"
                        For liIndex As Integer = 1 To giNr14Records
                            If GetField(gs14Records(liIndex), 19) = lsSleutel Then
                                For liFld As Integer = 1 To NFLDS
                                    If KEYFLD(liFld) = "2" AndAlso GetField(FLDS(liFld), 37) = GetField(gs14Records(liIndex), 2) Then lsNode = "B" & gsFldsTreeviewIndex(liFld)
                                Next
                            End If
                        Next
                End Select
                For Each loNode As TreeNode In treeProject.Nodes.Find("N2T3", True)(0).Nodes
                    If loNode.Name = lsNode Then lvForm.treeProject.SelectedNode = loNode
                    For Each loBron As TreeNode In loNode.Nodes
                        If loBron.Name.EndsWith(lsNode) AndAlso lsNode.StartsWith("B") Then lvForm.treeProject.SelectedNode = loBron
                    Next
                Next
                Return "FOUND"
        End Select
        Return ""
    End Function

#End Region

End Class

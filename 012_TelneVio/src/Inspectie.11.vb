' Adds a source (bron) to the room selected in the project tree of the inspection form, either by
' pasting a copied object or by creating one from the choice returned by CreateNewObject, and also
' handles several smaller control events. Source data lives in the parallel arrays KEYFLD, FLDS
' and gsFldsTreeviewIndex, indexed 1 to NFLDS. A KEYFLD of "1" opens a room block, and the entries
' after it, up to the next "1", belong to that room. Each FLDS entry is a pipe-delimited record.
' The add handler grows the arrays, shifts entries so the new record lands at the end of its
' room's block, writes the record, and then adds and selects a tree node keyed from the room node
' name. The other handlers fill the aspect list from the main group, show the text of an
' additional rubric, or flag the form as changed through SetControlsBronChange and
' SetControlsProjectChange.
Imports MelleRia.General
Imports RALVORIA.General
Imports System.Text
Imports System.Security.Permissions
Imports IxdeRa.LaboratoriumCommunicatie
Imports RALVORIA.GraphicsMarkerPlus
Imports TelneVio.ExcelExportImport
Imports System.Reflection
Imports RALVORIA.Applications
Imports System.Runtime.InteropServices
Imports RALVORIA.VelsaviaProjectenDB
Imports RALVORIA.Asbestos.Velsavia_Applications
Imports MelleRia
Imports RALVORIA.LaboratoriumCommunicatie


Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form


#Region "Opties"
    'LET OP: OOK NODIG OM OEN SELECTIE TE KUNNEN DOEN IN DE INFORMATIEROLLEN!
#End Region 'Einde Opties

#Region "Controls bronnen"

    ''' <summary>
    ''' Shared handler for the add and paste menu items. A paste is recognised by comparing
    ''' sender.ToString, which for a menu item is its Text, case-insensitively with the Text of
    ''' mnObjectplakken or tstrpMnRuimtePasteObject. Every other sender creates a new source. On
    ''' success the new record is in FLDS, its node is selected in the tree, and the form is marked
    ''' as changed.
    ''' </summary>
    Private Sub btnBronToevoegen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnRuimteAddBron.Click, tstrpMnRuimtePasteObject.Click, btnBronToevoegen.Click, tstrpMnObjectToevoegen.Click, mnObjectplakken.Click '24-06-2012

        Dim sFlds As String
        Dim sCode As String
        Dim nodes As TreeNode()
        Dim sPlaceNieuwItem As String
        Dim ordFld As Integer
        Dim sTekst As String = "" ' 13-10-2011
        '11-03-2010
        If gbModusVoorbereiding And gsFlagEindcontrole = False Then
            'kijken of er wel inspecteurs zijn
            If sender.ToString.ToLower <> mnObjectplakken.Text.ToLower And sender.ToString.ToLower <> tstrpMnRuimtePasteObject.Text.ToLower Then 'de object paste is geen probleem, dan zijn de inspecteurs al bekend
                ' In preparation mode, outside the end check, a new source needs at least one
                ' inspector in lstPlanningUitvoerenDoor. Otherwise the tree jumps to node N1T3 and
                ' the method leaves before any array is touched.
                If lstPlanningUitvoerenDoor.Items.Count = 0 Then
                    nodes = treeProject.Nodes.Find("N1T3", True)
                    If nodes.Length > 0 Then
                        treeProject.SelectedNode = nodes(0) 'zie knoop
                        nodes(0).EnsureVisible()
                    End If
                    MsgBox(TEKST(3404), MsgBoxStyle.Information, gsSoftwareNaam)
                    Exit Sub 'niet toegestaan
                Else
                    'check aangevinkte
                    'TEKST(3931)=Er zijn wel inspecteurs bekend, maar er is geen inspecteur aangevinkt. Dat is niet geoorloofd
                    'Vink minimaal 1 inspecteur aan bij 'planning inspecteren' en vink ze aan.
                    If gsProjectNEN2991 <> "1" AndAlso IniFileShowHide.GetString("ShowTab", "Planning", gsShowHideTabsDefault(9)) <> "0" Then
                        If lstPlanningUitvoerenDoor.Items.Count > 0 Then
                            If lstPlanningUitvoerenDoor.CheckedItems.Count < 1 Then
                                nodes = treeProject.Nodes.Find("N1T3", True)
                                If nodes.Length > 0 Then
                                    treeProject.SelectedNode = nodes(0) 'zie knoop
                                    nodes(0).EnsureVisible()
                                End If
                                MsgBox(TEKST(3931), MsgBoxStyle.Information, gsSoftwareNaam)
                                Exit Sub 'niet toegestaan
                            End If
                        End If
                    End If
                End If
            End If
        End If

        If sender.ToString.ToLower = mnObjectplakken.Text.ToLower Or sender.ToString.ToLower = tstrpMnRuimtePasteObject.Text.ToLower Then '24-06-2012
            ' An empty gsKopieObjectKey means nothing has been copied, so there is nothing to
            ' paste.
            If gsKopieObjectKey = "" Then
                Exit Sub 'er is niks gekopieerd..
            End If
            sPlaceNieuwItem = treeProject.SelectedNode.Name 'ruimte 
            ' The paste target must be a room node: its name starts with "N2R" and contains no
            ' "B". Source nodes get "B" in their key when added, so "N2R5" is accepted and
            ' "N2R5B12" is refused.
            If sPlaceNieuwItem.StartsWith("N2R") And sPlaceNieuwItem.IndexOf("B") < 0 Then 'geldt niet voor de pastes van monsters/andere bronnen
            Else
                Exit Sub 'valt niet binnen de pasteregeling!
            End If

            'check niet 2 x hetzelfde gegeven geprobeerd te kopieren..
            If gsProjectNEN2991 = "1" Then
                ' In NEN2991 projects these flags record whether the target room already holds a
                ' standard source (KEYFLD "2") whose second field, as returned by GetField, equals
                ' TEKST(4034) or TEKST(4035).
                Dim bAlTegenwaarden1 As Boolean = False
                Dim bAlTegenwaarden2 As Boolean = False
                For ordFld = 1 To NFLDS
                    ' The room number is the text after the first "R" of the node name, so "N2R5"
                    ' gives "5". It is matched against the tree index of a room entry (KEYFLD
                    ' "1").
                    If KEYFLD(ordFld) = "1" And gsFldsTreeviewIndex(ordFld) = sPlaceNieuwItem.Substring(sPlaceNieuwItem.IndexOf("R") + 1) Then
                        If ordFld <> NFLDS Then
                            For i = ordFld + 1 To NFLDS
                                ' The next room marker ends the scan of this room's block.
                                If KEYFLD(i) = "1" Then Exit For 'einde 
                                If KEYFLD(i) = "2" Then 'standaard bron 
                                    If gsRALVORIAGeneral.GetField(FLDS(i), 2).ToLower = TEKST(4034).ToLower Then
                                        bAlTegenwaarden1 = True
                                    End If
                                    If gsRALVORIAGeneral.GetField(FLDS(i), 2).ToLower = TEKST(4035).ToLower Then
                                        bAlTegenwaarden2 = True
                                    End If
                                End If
                            Next
                        End If
                        ' Only the first matching room is scanned.
                        Exit For 'einde 
                    End If
                Next


                ' The copied record's first field, the text before the first "|", decides its
                ' kind. A second source of a kind already present in the room is refused with its
                ' own message.
                If gskopieObjectFlds.ToLower.StartsWith(TEKST(4034).ToLower & "|") = True AndAlso bAlTegenwaarden1 = True Then
                    MsgBox(TEKST(4060), MsgBoxStyle.Information, gsSoftwareNaam)
                    Exit Sub 'niet toegestaan
                ElseIf gskopieObjectFlds.ToLower.StartsWith(TEKST(4035).ToLower & "|") = True AndAlso bAlTegenwaarden2 = True Then
                    MsgBox(TEKST(4061), MsgBoxStyle.Information, gsSoftwareNaam)
                    Exit Sub 'niet toegestaan
                End If
            End If
            ' For a paste, the display code is the first field of the copied record.
            sCode = GetField(gskopieObjectFlds, 1)

        Else
            ' The branches below are chosen by sTekst. "BESTAANDEBRON" treats sCode as an index
            ' into FLDS, "STANDAARDBRON" treats it as a standard source number, and any other
            ' value uses sCode itself as name and description.
            sCode = CreateNewObject(sTekst) 'kies standaard bron...32b... 'ook static monsters bijv 19-11-2010

        End If
        ' An empty code means nothing was chosen, so the method leaves before the arrays grow.
        If sCode = "" Then
            Exit Sub 'geen creatie
        End If
        Dim Code As Integer
        Dim siKeyFldBST As String
        Dim siFldsBST As String
        ' The existing source's key and record are read now, before the shift below, because
        ' inserting can move the entry at index Code.
        If sTekst = "BESTAANDEBRON" Then
            Code = CInt(sCode)
            siKeyFldBST = KEYFLD(Code)
            siFldsBST = FLDS(Code)
        End If

        'item add in treeview wegens nieuw ding
        NFLDS += 1 : giFldsTreeviewIndex += 1 'aantal velden verhogen
        ReDim Preserve KEYFLD(NFLDS), FLDS(NFLDS), gsFldsTreeviewIndex(NFLDS)
        ' The new last slot gets "9999" first. It is then either filled by the shift below or
        ' becomes ordFld itself and is overwritten with the new key.
        KEYFLD(NFLDS) = "9999" 'register deleted
        'plak erachter... 'nodig in projectform screen en in report
        sPlaceNieuwItem = treeProject.SelectedNode.Name 'ruimte 
        ' Only the room number after the first "R" is kept for matching against
        ' gsFldsTreeviewIndex.
        sPlaceNieuwItem = sPlaceNieuwItem.Substring(sPlaceNieuwItem.IndexOf("R") + 1)
        ordFld = -1
        For i = 1 To NFLDS
            If KEYFLD(i) = "1" And gsFldsTreeviewIndex(i) = sPlaceNieuwItem Then
                'gevonden
                'tot op 1 plaats van het einde
                If i = NFLDS - 1 Then
                    ordFld = NFLDS 'hier plaatsen
                    Exit For

                End If
                ' Otherwise the next room marker at ii is found, and entries ii to NFLDS-1 move up
                ' one place, freeing ii. Example: NFLDS grew from 6 to 7 and the room is at 2 with
                ' the next room at 5, so entries 5 and 6 move to 6 and 7, and the source is stored
                ' at 5.
                For ii = i + 1 To NFLDS
                    If KEYFLD(ii) = "1" Then 'einde ruimte...
                        For iii = NFLDS To ii + 1 Step -1
                            KEYFLD(iii) = KEYFLD(iii - 1) 'schuif op..
                            FLDS(iii) = FLDS(iii - 1) 'schuif op..
                            gsFldsTreeviewIndex(iii) = gsFldsTreeviewIndex(iii - 1) 'schuif op..
                        Next
                        ordFld = ii 'nu een plaatsaanwijzer toevoegen...
                        Exit For 'insert de bron
                    End If
                Next
                ' If no later room marker exists, this room is the last block, so the new record
                ' is appended at NFLDS.
                If ordFld = -1 Then ordFld = NFLDS
                Exit For
            End If
        Next

        If sender.ToString.ToLower = mnObjectplakken.Text.ToLower Or sender.ToString.ToLower = tstrpMnRuimtePasteObject.Text.ToLower Then '24-06-2012
            'RuimteAddObject
            '21-04-2010 GekopieerdItem...
            KEYFLD(ordFld) = gsKopieObjectKey
            sFlds = gskopieObjectFlds ' + parameterlijst...
            ' The copied record is split so that single positions can be replaced. items(0) gets
            ' the code, while fields 21 and 32 are cleared for the copy.
            Dim items() As String = Split(sFlds, "|")
            items(0) = sCode '08-12-2011 komt nu echt overeen..'dikgedrukt in classificatie formulier
            items(21) = "" 'origineel naamverwijzing.. verwijdert..
            items(32) = "" 'lengte gek...
            ' The array is resized to giNrFields2Record + 1 entries so that positions 36, 39, 50
            ' and 51 exist even when the copied record is shorter.
            ReDim Preserve items(giNrFields2Record)
            ' The old object code in field 36 is kept so that material samples can be relinked to
            ' the new code after the copy.
            Dim sOldMateriaalRuimtesCode As String = items(36)
            'Create a new unique itemcode for every object-here 
            giRuimteObjectIndex += 1

            items(36) = giRuimteObjectIndex.ToString 'itemcode.. ander object nummer..
            ' Field 50 holds the time of last change as a 14-digit yyyyMMddHHmmss string.
            items(50) = Format(Now(), "yyyyMMddHHmmss")
            items(51) = "" 'schoon
            Dim Automatisch As String = "-1"
            ' If the ini file cannot be opened or read, errors are skipped and Automatisch stays
            ' "-1", so the source number is left as copied.
            On Error Resume Next
            Dim inifileAuto As New iniFile(CheckCfgMap("ConfigAutoNummering.ini"))
            Automatisch = inifileAuto.GetString("Bronnummers", "KopieBronNieuweWaarde", "0")

            On Error GoTo 0
            ' Only "1" renumbers. The numbers already in use from GetBronnummersAlGehad go to
            ' BronnummerMaakAutoAan, and a result of "-1" or "" leaves field 39 unchanged.
            If Automatisch = "1" Then '1= nieuwe bronnummers aanmaken 0 (default), of getal invullen en nextnummer doen.. ander = laten staan
                Dim sGehad As String = frmInspectie.GetBronnummersAlGehad("")
                Dim sAutoMat As String = Algemeen.BronnummerMaakAutoAan(sGehad) 'hier is een nieuwe volgnummer gedaan
                If sAutoMat <> "-1" And sAutoMat <> "" Then
                    items(39) = sAutoMat
                End If
            End If

            ' The fields are rejoined with "|". Because sCode was checked to be non-empty,
            ' items(0) is non-empty and every later field gets its separator.
            sFlds = ""
            For ii = 0 To items.Length - 1
                If sFlds <> "" Then sFlds = sFlds & "|"
                sFlds = sFlds & items(ii)
            Next

            ' Material samples that pointed to the old object code are pointed to the new one.
            VerwijsMateriaalmonstersAlsVMBijKopieEtc(sOldMateriaalRuimtesCode, giRuimteObjectIndex.ToString) 'materiaalmonsters paste - inspectieTreeNode

        Else
            'plaats nieuwe waarden

            If sTekst = "BESTAANDEBRON" Then
                'bestaande bron
                KEYFLD(ordFld) = siKeyFldBST 'iets uit standaardbron of een andere bron

                ' An existing source is copied the same way as a paste, from the record read
                ' before the shift. Here fields 21 and 32 are kept, and the key comes from the
                ' source's own KEYFLD.
                sFlds = siFldsBST ' + parameterlijst...
                Dim items() As String = Split(sFlds, "|")
                ReDim Preserve items(giNrFields2Record)
                Dim sOldMateriaalRuimtesCode As String = items(36)
                'Create a new unique itemcode for every object-here 
                giRuimteObjectIndex += 1

                items(36) = giRuimteObjectIndex.ToString 'itemcode.. ander object nummer..
                items(50) = Format(Now(), "yyyyMMddHHmmss")
                items(51) = "" 'schoon
                Dim Automatisch As String = "-1"
                On Error Resume Next
                Dim inifileAuto As New iniFile(CheckCfgMap("ConfigAutoNummering.ini"))
                Automatisch = inifileAuto.GetString("Bronnummers", "KopieBronNieuweWaarde", "0")

                On Error GoTo 0
                If Automatisch = "1" Then '1= nieuwe bronnummers aanmaken 0 (default), of getal invullen en nextnummer doen.. ander = laten staan
                    Dim sGehad As String = frmInspectie.GetBronnummersAlGehad("")
                    Dim sAutoMat As String = Algemeen.BronnummerMaakAutoAan(sGehad) 'hier is een nieuwe volgnummer gedaan
                    If sAutoMat <> "-1" And sAutoMat <> "" Then
                        items(39) = sAutoMat
                    End If
                End If

                sFlds = ""
                For ii = 0 To items.Length - 1
                    If sFlds <> "" Then sFlds = sFlds & "|"
                    sFlds = sFlds & items(ii)
                Next
                ' The tree label is the name, followed by TEKST(252) and the source number in
                ' parentheses when field 39 is set, e.g. "name (label: 12)".
                sCode = items(0)
                If items(39) <> "" Then
                    sCode = sCode & " (" & TEKST(252) & ": " & items(39) & ")"
                End If
                VerwijsMateriaalmonstersAlsVMBijKopieEtc(sOldMateriaalRuimtesCode, giRuimteObjectIndex.ToString) 'materiaalmonsters paste - inspectieTreeNode

            ElseIf sTekst = "STANDAARDBRON" Then
                ' A standard source record is built field by field from GetFieldStandaardBron. The
                ' trailing number on each line is the field position in the pipe record.
                Dim iCode As Integer
                iCode = CInt(sCode) 'standaardBron
                KEYFLD(ordFld) = "2" 'standaardBron KEYFLD
                sFlds = ""
                sFlds = sFlds & GetFieldStandaardBron("naam", iCode) & "|" '0
                sFlds = sFlds & GetFieldStandaardBron("omschrijving", iCode) & "|" '1
                sFlds = sFlds & GetFieldStandaardBron("hoofdgroep", iCode) & "|" '2
                sFlds = sFlds & GetFieldStandaardBron("aspect", iCode) & "|" '3
                sFlds = sFlds & BepaalInspecteurNaam() & "|" '4
                ' In preparation mode, field 5 is the planned start date from dtpPlanningAanvang.
                ' If reading it fails or gives "", today is used. Outside preparation mode it is
                ' always today, converted to text with the current culture.
                If gbModusVoorbereiding Then
                    Dim sAanvangDatum As String = ""
                    On Error Resume Next
                    sAanvangDatum = dtpPlanningAanvang.Value
                    If sAanvangDatum = "" Then
                        sAanvangDatum = Date.Today
                    End If
                    On Error GoTo 0
                    sFlds = sFlds & sAanvangDatum & "|" '5 'kan alleen welbeslist dus geen formatletter - aansluit bij gebruik in voorbereiding..
                Else
                    sFlds = sFlds & Date.Today & "|" '5 'kan alleen welbeslist dus geen formatletter - aansluit bij gebruik in voorbereiding..
                End If
                sFlds = sFlds & GetFieldStandaardBron("Hoeveelheid (als tekst)", iCode) & "|" '6 tekst (bijv 4 stuks, 20m2-30m2)
                Dim sInsp As String = GetFieldStandaardBron("Inspecteerbaar", iCode)
                ' Matching is case-insensitive: ja becomes "1", nee "2", gedeeltelijk "3". Any
                ' other text is stored unchanged.
                If sInsp.ToLower = "ja" Then sInsp = "1"
                If sInsp.ToLower = "nee" Then sInsp = "2"
                If sInsp.ToLower = "gedeeltelijk" Then sInsp = "3"

                sFlds = sFlds & sInsp & "|" '7 1=Ja, 2 =nee, 3 =deels
                sFlds = sFlds & GetFieldStandaardBron("Reden niet inspecteerbaar", iCode) & "|" '8 set
                sFlds = sFlds & "" & "|" '9
                Dim sMogelijkOk As String = GetFieldStandaardBron("Meer indirect waarneembaar velsavia vermoed", iCode)
                ' ja becomes "1" and nee becomes "2". Other text is stored unchanged.
                If sMogelijkOk.ToLower = "ja" Then sMogelijkOk = "1"
                If sMogelijkOk.ToLower = "nee" Then sMogelijkOk = "2"

                sFlds = sFlds & sMogelijkOk & "|" '10
                sFlds = sFlds & GetFieldStandaardBron("Bereikbaarheid", iCode) & "|" '11
                sFlds = sFlds & GetFieldStandaardBron("Wijze van bevestiging", iCode) & "|" '12
                sFlds = sFlds & "" & "|" '13
                sFlds = sFlds & GetFieldStandaardBron("Type velsavia", iCode) & "|" '14
                sFlds = sFlds & GetFieldStandaardBron("Soort velsavia", iCode) & "|" '15
                sFlds = sFlds & GetFieldStandaardBron("Oppervlaktestructuur", iCode) & "|" '16
                sFlds = sFlds & GetFieldStandaardBron("Conditie oppervlak", iCode) & "|" '17
                sFlds = sFlds & GetFieldStandaardBron("Verwijderingsmethode", iCode) & "|" '18
                sFlds = sFlds & "" & "|" '19
                sFlds = sFlds & "" & "|" '20
                sFlds = sFlds & "" & "|" '21
                sFlds = sFlds & GetFieldStandaardBron("Algemene opmerkingen inspecteerbaarheid", iCode) & "|" '22
                Dim sHechtgebondenheid As String = GetFieldStandaardBron("Hechtgebondenheid", iCode)
                ' Numeric or word forms are normalised: "1", hechtgebonden or ja give "1"; "2",
                ' niet hechtgebonden or nee give "2"; anything else, including empty, gives "0".
                If sHechtgebondenheid = "1" Or sHechtgebondenheid.ToLower = "hechtgebonden" Or sHechtgebondenheid.ToLower = "ja" Then
                    sHechtgebondenheid = "1"
                ElseIf sHechtgebondenheid = "2" Or sHechtgebondenheid.ToLower = "niet hechtgebonden" Or sHechtgebondenheid.ToLower = "nee" Then
                    sHechtgebondenheid = "2"
                Else
                    sHechtgebondenheid = "0"
                End If
                sFlds = sFlds & sHechtgebondenheid & "|" '23
                sFlds = sFlds & GetFieldStandaardBron("Hoeveelheid (als waarde)", iCode) & "|" '24
                sFlds = sFlds & GetFieldStandaardBron("Eenheid", iCode) & "|" '25
                sFlds = sFlds & GetFieldStandaardBron("Aantal", iCode) & "|" '26
                sFlds = sFlds & GetFieldStandaardBron("Risicoklasse", iCode) & "|" '27
                Dim sVoetnoot As String = GetFieldStandaardBron("Voetnoot plaatsen", iCode)
                ' Only "ja" or "1" gives "1". Every other value, empty included, becomes "0". The
                ' same rule holds for the two advice flags below.
                If sVoetnoot.ToLower = "ja" Then sVoetnoot = "1"
                If sVoetnoot <> "1" Then sVoetnoot = "0"

                sFlds = sFlds & sVoetnoot & "|" '28
                sFlds = sFlds & "" & "|" '29 'voetnootcode
                sFlds = sFlds & GetFieldStandaardBron("Saneringsurgentie", iCode) & "|" '30
                sFlds = sFlds & GetFieldStandaardBron("Toelichting urgentie", iCode) & "|" '31
                sFlds = sFlds & "" & "|" '32 - lengte x diameter
                Dim sAanvullendeOnderzoekB As String = GetFieldStandaardBron("Advies aanvullend onderzoek type B", iCode)
                If sAanvullendeOnderzoekB.ToLower = "ja" Then sAanvullendeOnderzoekB = "1"
                If sAanvullendeOnderzoekB <> "1" Then sAanvullendeOnderzoekB = "0"

                sFlds = sFlds & sAanvullendeOnderzoekB & "|" '33
                Dim sAanvullendeOnderzoekA As String = GetFieldStandaardBron("Advies aanvullend onderzoek type A", iCode)
                If sAanvullendeOnderzoekA.ToLower = "ja" Then sAanvullendeOnderzoekA = "1"
                If sAanvullendeOnderzoekA <> "1" Then sAanvullendeOnderzoekA = "0"

                sFlds = sFlds & sAanvullendeOnderzoekA & "|" '34
                sFlds = sFlds & GetFieldStandaardBron("Reden meer indirect waarneembaar velsavia vermoed", iCode) & "|" '35
                ' Field 36 gets a fresh object code from giRuimteObjectIndex.
                giRuimteObjectIndex += 1
                sFlds = sFlds & giRuimteObjectIndex.ToString & "|" '36 'kies default code object
                sFlds = sFlds & "" & "|" '37
                sFlds = sFlds & "" & "|" '38
                ' With gsEnriaFlag "1", field 39 is the project name plus a counter of at least
                ' two digits, and field 40 is the counter. Example: project "P100" and counter 7
                ' give "P10007" and "7", while counter 123 gives "P100123".
                If gsEnriaFlag = "1" Then
                    '39= bronnummer = projectnaam + laboratorium bronvolgnummer 03-07-2010
                    Dim sBronNummer As String = gsProjnaam
                    giEnriaBronvolgnummer += 1 '05-06-2011
                    sBronNummer = sBronNummer & Format(giEnriaBronvolgnummer, "00") 'overeenkoms met enria...
                    sFlds = sFlds & sBronNummer & "|" '39 'bronnummer
                    sFlds = sFlds & giEnriaBronvolgnummer.ToString & "|" '40 'volgnummer
                Else
                    '39= automatisch bronnummer
                    Dim sGehad As String = frmInspectie.GetBronnummersAlGehad("")
                    ' Without that flag, field 39 gets the automatic number when
                    ' BronnummerMaakAutoAan returns something other than "-1" or "", and field 40
                    ' stays empty.
                    Dim sAutoMat As String = Algemeen.BronnummerMaakAutoAan(sGehad) 'hier is een nieuwe volgnummer gedaan
                    If sAutoMat <> "-1" And sAutoMat <> "" Then
                        sFlds = sFlds & sAutoMat
                    End If
                    sFlds = sFlds & "||" '39, 40
                End If
                ' Fixed defaults for fields 41 to 49: 43 and 47 are "0", 49 is "1", and the rest
                ' are empty.
                sFlds = sFlds & "||0||||0||1|" '41 t/m 49
                sFlds = sFlds & Format(Now(), "yyyyMMddHHmmss") & "|" '50 laatste wijziging
                ' The tree label is the standard source's name, not its number.
                sCode = GetFieldStandaardBron("naam", iCode) 'voor sCode
            Else

                'OP NIETS GESTELD
                KEYFLD(ordFld) = "2" 'iets uit standaardbron of een andere bron
                ' A source not taken from a list uses the entered code as both name (field 0) and
                ' description (field 1), with empty main group and aspect.
                sFlds = ""
                sFlds = sFlds & sCode & "|" '0 name 29-11-2010
                sFlds = sFlds & sCode & "|" '1 omschrijving 29-11-2010

                sFlds = sFlds & "||" '2 hoofdgroep, 3 aspect

                sFlds = sFlds & BepaalInspecteurNaam() & "|" '4 inspecteur

                If gbModusVoorbereiding Then
                    Dim sAanvangDatum As String = ""
                    On Error Resume Next
                    sAanvangDatum = dtpPlanningAanvang.Value
                    If sAanvangDatum = "" Then
                        sAanvangDatum = Date.Today
                    End If
                    On Error GoTo 0
                    sFlds = sFlds & sAanvangDatum & "|" '5 datum 'kan alleen welbeslist dus geen formatletter - aansluit bij gebruik in voorbereiding..
                Else
                    sFlds = sFlds & Date.Today & "|" '5 'kan alleen welbeslist dus geen formatletter - aansluit bij gebruik in voorbereiding..
                End If

                ' Fields 6 to 35 are mostly empty. Field 7 (inspectable) is "1" and field 10 is
                ' "0".
                sFlds = sFlds & "|1|||0||||||||||||||||||||||||||" '6 t/m 35

                giRuimteObjectIndex += 1

                sFlds = sFlds & giRuimteObjectIndex.ToString & "|" '36 kies een nieuwe default objectverwijzing

                If gsEnriaFlag = "1" Then
                    ' Fields 37 and 38 are empty in both branches. Fields 39 and 40 follow the
                    ' same Enria and automatic numbering rules as for a standard source.
                    sFlds = sFlds & "||" '37, 38
                    '39= bronnummer = projectnaam + laboratorium bronvolgnummer 03-07-2010
                    Dim sBronNummer As String = gsProjnaam
                    giEnriaBronvolgnummer += 1 '05-06-2011
                    sBronNummer = sBronNummer & Format(giEnriaBronvolgnummer, "00") 'overeenkoms met enria...
                    sFlds = sFlds & sBronNummer & "|" '39 'bronnummer
                    sFlds = sFlds & giEnriaBronvolgnummer.ToString & "|" '40 'volgnummer
                Else
                    sFlds = sFlds & "||" '37, 38

                    Dim sGehad As String = frmInspectie.GetBronnummersAlGehad("")
                    Dim sAutoMat As String = Algemeen.BronnummerMaakAutoAan(sGehad) 'hier is een nieuwe volgnummer gedaan
                    If sAutoMat <> "-1" And sAutoMat <> "" Then
                        sFlds = sFlds & sAutoMat
                    End If
                    sFlds = sFlds & "||" '39 Bronnummer, 40
                End If
                sFlds = sFlds & "||0||||0||1|" '41 t/m 49
                sFlds = sFlds & Format(Now(), "yyyyMMddHHmmss") & "|" '50 laatste wijziging
                ' When TEKST(3951) has text, it is written into field 70 of the new record.
                If TEKST(3951) <> "" Then
                    gsRALVORIAGeneral.SetField(sFlds, 70, TEKST(3951))
                End If

            End If
        End If

        ' The record and its tree index go into the slot freed by the shift.
        FLDS(ordFld) = sFlds
        gsFldsTreeviewIndex(ordFld) = giFldsTreeviewIndex
        sPlaceNieuwItem = treeProject.SelectedNode.Name 'ruimte 13-10-2011
        ' The node key is the room node name plus "B" plus the tree index, e.g. "N2R5B12". The
        ' paste check above relies on this "B".
        sFlds = sPlaceNieuwItem & "B" & gsFldsTreeviewIndex(ordFld)
        ' The new node is added under N0, N2, N2T3 and then the room node, so the room node must
        ' sit directly under N2T3.
        treeProject.Nodes.Item("N0").Nodes.Item("N2").Nodes.Item("N2T3").Nodes.Item(sPlaceNieuwItem).Nodes.Add(sFlds, sCode) 'toegevoegd bestaand

        ' When a graphics marker object exists, it receives the label as "code|UKN2|0".
        If IsNothing(gsRALVORIAGraphicsMarkerPlusGeneral) = False Then
            gsRALVORIAGraphicsMarkerPlusGeneral.TextSelectionAdd = sCode & "|UKN2|0"
        End If
        ' The new node is looked up by its key and then selected, scrolled into view and expanded.
        ' A newly created source (sTekst not empty) also opens the general source tab.
        nodes = treeProject.Nodes.Find(sFlds, True)  'flds=node 13-10-2011 'hier geen keys
        If nodes.Length > 0 Then
            treeProject.SelectedNode = nodes(0) 'zie knoop
            nodes(0).EnsureVisible()
            nodes(0).Expand() 'items tonen
            If sTekst <> "" Then tabBronnenSub.SelectedTab = tabpageBronAlgemeen
        End If
        ' The data is flagged as changed and newly added, and SetControlsBronChange updates the
        ' controls.
        lbDataGewijzigd = True
        lsNieuwToegevoegd = "1"
        SetControlsBronChange(True, 1)
    End Sub

    Private Sub mnRuimteAddBronViaChecklist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnRuimteAddBronViaChecklist.Click

    End Sub

    Private Sub OpslaanEnDoorgaanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpslaanEnDoorgaanToolStripMenuItem.Click, tstrpMnSave.Click
        ' Validates and saves with the "OPSLAANDOORGAAN" mode. Nothing else runs after the call,
        ' whatever the result.
        If ProjectValideerEnSlaOp("OPSLAANDOORGAAN") = False Then Exit Sub

    End Sub

    Private Sub cmbBron_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbBronAspekt.KeyPress, cmbBronHoofdgroep.KeyPress, cmbBronConditieOppervlakte.KeyPress, cmbBronVerwijdermethode.KeyPress, txtBronBouwjaar.KeyPress, txtBronHoeveelheidMateriaal.KeyPress, cmbBronVerdieping.KeyPress, cmbAanpakVervolg.KeyPress, cmbBronSaneringsurgentie.KeyPress, cmbBronSoortVelsavia.KeyPress, cmbBronOppervlakteStructuur.KeyPress, cmbBronFunctie.KeyPress

    End Sub

    ''' <summary>
    ''' The aspect list is rebuilt from gsHoofdgroepAspecten, where a MODE "1" entry is a main group
    ''' and the MODE "2" entries after it are its aspects. The combo text is trimmed and matched
    ''' case-insensitively. Example: entries Dak(1), Goot(2), Plaat(2), Vloer(1) and text "dak "
    ''' fill Goot and Plaat, then stop at Vloer.
    ''' </summary>
    Private Sub cmbBronHoofdgroep_TextChanged(sender As Object, e As EventArgs) Handles cmbBronHoofdgroep.TextChanged
        'hoofdgroep


        cmbBronAspekt.Items.Clear()
        ' An empty main group leaves the aspect list empty.
        If cmbBronHoofdgroep.Text = "" Then
            'hoofdgroep
        Else
            'opvullen
            For iii = 1 To giNrHoofdgroepAspecten

                ' Only the first matching main group is used. Filling stops at the next entry that
                ' is not MODE "2", or at the end of the list.
                If gsHoofdgroepAspectenMODE(iii) = "1" Then
                    If gsHoofdgroepAspecten(iii).ToLower = Trim(cmbBronHoofdgroep.Text.ToLower) Then
                        'gevonden
                        'vanaf nu gaan opvullen
                        For iiii = iii + 1 To giNrHoofdgroepAspecten

                            If gsHoofdgroepAspectenMODE(iiii) = "2" Then
                                cmbBronAspekt.Items.Add(gsHoofdgroepAspecten(iiii))
                            Else
                                'klaar
                                Exit Sub
                            End If
                        Next

                        Exit For
                    End If
                End If
            Next


        End If

    End Sub

    Private Sub optBronRisicoklasse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub optBronInspecteerbaar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBronInspecteerbaarNee.CheckedChanged, optBronInspecteerbaarDeels.CheckedChanged, optBronInspecteerbaarJa.CheckedChanged 'alle radiobuttons
        'inspecteerbaar = nee of deels
        Dim radio As RadioButton

        radio = sender
        ' Both controls are disabled first and enabled again only when the sender is the Deels or
        ' Nee button and is checked.
        cmbBronInspecteerbaarReden.Enabled = False
        chkBronInspecteerbaarAdviesTypeA.Enabled = False ' 4.4.2
        If (radio.Name = "optBronInspecteerbaarDeels" AndAlso radio.Checked = True) Or (radio.Name = "optBronInspecteerbaarNee" AndAlso radio.Checked = True) Then
            cmbBronInspecteerbaarReden.Enabled = True
            chkBronInspecteerbaarAdviesTypeA.Enabled = True ' 4.4.2
        End If
        ' Any inspectable choice marks the source as changed.
        SetControlsBronChange(True, 1)
    End Sub
#End Region


#Region "Control"

    Private Sub Inspectie_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
    End Sub

    Private Sub dtpPlanning(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPlanningAanvang.ValueChanged, dtpPlanningEindeVerwacht.ValueChanged, dtpECDateStart.ValueChanged, dtpECDateEnd.ValueChanged
        Dim datetimepicker As DateTimePicker = sender
        ' Changing the planned start copies it into the expected end date. Changing any of the
        ' four pickers marks the project as changed.
        If datetimepicker.Name.ToLower = "dtpplanningaanvang" Then dtpPlanningEindeVerwacht.Value = dtpPlanningAanvang.Value
        SetControlsProjectChange(True, 0)
    End Sub

    Private Sub optBronChecked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBronHechtgebondenOnbekend.CheckedChanged, optRisicoBinnensanering.CheckedChanged, optRisicoBuitensanering.CheckedChanged, optBronHechtgebondenHechtgebonden.CheckedChanged, optBronHechtgebondenNietHechtgebonden.CheckedChanged
        ' Changing the bonding state or risk option marks the source as changed.
        SetControlsBronChange(True, 1)
    End Sub

    Private Sub chkBronRisKlVoetnoot_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetControlsBronChange(True, 1)
    End Sub
#End Region

#Region "Rubrieken aanvullende"
    Private Sub lstAanvullendeRubrieken_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAanvullendeRubrieken.SelectedIndexChanged
        'select
        gbNietReageren = True
        Dim sRubriek As String = lstAanvullendeRubrieken.SelectedItem.ToString
        txtAanvullendeRubrieken.Text = ""

        ' The rubric name is matched case-insensitively and the first match wins. Its stored value
        ' uses "@@" as a line break, shown as CRLF. Without a match, the text box stays empty.
        If giAanvullenderubrieken > 0 Then
            For i = 1 To giAanvullenderubrieken
                If gsAanvullendeRubriek(i).ToLower = sRubriek.ToLower Then
                    'gevonden
                    txtAanvullendeRubrieken.Text = gsAanvullendeRubriekWaarde(i).Replace("@@", vbCrLf)
                    Exit For
                End If
            Next
        End If
        ' The label keeps the name of the last selected rubric, and the text box is enabled for
        ' editing.
        lblAanvullenderubriekLast.Text = sRubriek
        txtAanvullendeRubrieken.Enabled = True
        gbNietReageren = False
    End Sub


#End Region

End Class

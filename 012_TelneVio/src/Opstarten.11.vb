' Loads user-defined forms from INI files into the global gsFormulierData array and provides a few
' startup helpers: a database log call, creation of the Timewax function object, and text
' encryption or decryption with a company-derived key. ReadOwnForms fills 1-based arrays. Each
' form record holds layout widths, label texts, default sets, a category list and one
' pipe-delimited string per question, and the routine ends by setting
' gbFlagEigenFormulierenIngelezen. The log and encrypt helpers read company data from
' gsRALVORIAAlgemeen, so that object must exist before they run. The Timewax loader needs
' gsDirConfig and gsNameLogFile to be set already.
Imports System.Data
Imports System.IO
Imports RALVORIA.Barcode
Imports RALVORIA.General
Imports System.Data.OleDb
Imports IxdeRa
Imports DalneRia
Imports TelneVio.Opstarten
Imports BRABEVIO
Imports RALVORIA.APEX
Imports RALVORIA.Asbestos
Imports RALVORIA.Email
Imports RALVORIA.VelsaviaProjectenDB
Imports RALVORIA.Reporting
Imports System.Text

Partial Module Opstarten

#Region "Read Own Forms"
    ''' <summary>
    ''' Rebuilds gsFormulierData from scratch on each call. Element 0 stays an unused placeholder
    ''' and giNrFormulierData counts the loaded forms, so valid indexes run from 1 to
    ''' giNrFormulierData. A form is kept only when its INI has a Name, is not hidden for the
    ''' current mode, and yields at least one question with both text and a variable code.
    ''' </summary>
    Public Sub ReadOwnForms()

        Dim lsTemp As String
        Dim lsNaam As String
        Dim lsCode As String = ""
        Dim liTemp As Integer
        Dim lbOK As Boolean

        ' When the central config folder is empty or missing, the method returns before touching
        ' anything, so earlier array contents survive and the loaded flag is not set.
        If gsDirConfigCentraal = "" Then Exit Sub
        If Not (System.IO.Directory.Exists(gsDirConfigCentraal)) Then Exit Sub

        giNrFormulierData = 0

        lbOK = True
        ReDim gsFormulierData(giNrFormulierData)

        Dim strDir As String
        ' GetDirectoryName drops the last path segment. "C:\cfg\" gives "C:\cfg", but "C:\cfg"
        ' gives "C:\", so the search folder is gsDirConfigCentraal itself only when the setting
        ' ends with a separator.
        strDir = System.IO.Path.GetDirectoryName(gsDirConfigCentraal)

        Dim dirInfo As New DirectoryInfo(strDir)
        Dim files() As FileInfo
        ' Only the top folder is searched, and forms receive their sequence numbers in the order
        ' GetFiles returns the files.
        files = dirInfo.GetFiles("EigenFormulier_*.INI", SearchOption.TopDirectoryOnly)

        If files.Length > 0 Then

            For i = 1 To files.Length

                lsNaam = files(i - 1).Name
                lsNaam = lsNaam.Substring(lsNaam.IndexOf("_") + 1)

                Dim tmpIniDO As New RALVORIA.General.iniFile(files(i - 1).FullName)

                lsTemp = tmpIniDO.GetString("General", "Name", "")

                Dim lsShowForm As String = "1"
                ' Visibility depends on the mode: with gbModusVoorbereiding set the ShowWvb key
                ' applies, otherwise ShowInv. Only an explicit "0" hides the form; a missing key
                ' shows it.
                If gbModusVoorbereiding Then
                    lsShowForm = tmpIniDO.GetString("General", "ShowWvb", "1")
                Else
                    lsShowForm = tmpIniDO.GetString("General", "ShowInv", "1")
                End If

                If lsTemp <> "" And lsShowForm <> "0" Then

                    lsTemp = lsTemp.Replace("|", " ")

                    giNrFormulierData += 1
                    ' The array grows by one slot before the slot is filled. If the form later
                    ' yields no valid questions, this slot is removed again at the end of the
                    ' iteration.
                    ReDim Preserve gsFormulierData(giNrFormulierData)

                    ' Volgnummer equals the slot index at load time, so it matches the form's
                    ' position in gsFormulierData.
                    gsFormulierData(giNrFormulierData).Volgnummer = giNrFormulierData

                    gsFormulierData(giNrFormulierData).Naam = lsTemp

                    gsFormulierData(giNrFormulierData).NaamLang = tmpIniDO.GetString("General", "NameLong", "").Replace("|", " ")
                    ' An empty NameLong falls back to the short name.
                    If gsFormulierData(giNrFormulierData).NaamLang = "" Then gsFormulierData(giNrFormulierData).NaamLang = lsTemp

                    gsFormulierData(giNrFormulierData).NaamFile = files(i - 1).Name
                    gsFormulierData(giNrFormulierData).NEN2991 = "0"
                    ' Only the exact value "1" sets the flag; any other text leaves "0".
                    If tmpIniDO.GetString("General", "NEN2991", "0") = "1" Then
                        gsFormulierData(giNrFormulierData).NEN2991 = "1"
                    End If

                    'read layoutgrid
                    liTemp = -1
                    ' Under Resume Next, a value that cannot be converted to Integer makes the
                    ' assignment fail and leaves the -1 sentinel, which is then turned into 0. So
                    ' "Vraag=abc" gives 0, a missing key gives the default 30, and an explicit -1
                    ' also ends up as 0.
                    On Error Resume Next
                    liTemp = tmpIniDO.GetString("LayoutGrid", "Vraag", 30)
                    If liTemp = -1 Then liTemp = 0
                    gsFormulierData(giNrFormulierData).OpmaakVraag = liTemp

                    liTemp = -1
                    liTemp = tmpIniDO.GetString("LayoutGrid", "Aanwezig", 0)
                    If liTemp = -1 Then liTemp = 0
                    gsFormulierData(giNrFormulierData).OpmaakAanwezig = liTemp

                    liTemp = -1
                    liTemp = tmpIniDO.GetString("LayoutGrid", "Locatie", 0)
                    If liTemp = -1 Then liTemp = 0
                    gsFormulierData(giNrFormulierData).OpmaakLocatie = liTemp

                    liTemp = -1
                    liTemp = tmpIniDO.GetString("LayoutGrid", "Antwoord", 50)
                    If liTemp = -1 Then liTemp = 0
                    gsFormulierData(giNrFormulierData).OpmaakAntwoord = liTemp

                    liTemp = -1
                    liTemp = tmpIniDO.GetString("LayoutGrid", "NaderOnderzoek", 17)
                    If liTemp = -1 Then liTemp = 0
                    gsFormulierData(giNrFormulierData).OpmaakNaderOnderzoek = liTemp

                    liTemp = -1
                    liTemp = tmpIniDO.GetString("LayoutGrid", "Info1", 0)
                    If liTemp = -1 Then liTemp = 0
                    gsFormulierData(giNrFormulierData).Info1 = liTemp

                    liTemp = -1
                    liTemp = tmpIniDO.GetString("LayoutGrid", "Info2", 0)
                    If liTemp = -1 Then liTemp = 0
                    gsFormulierData(giNrFormulierData).Info2 = liTemp

                    liTemp = -1
                    liTemp = tmpIniDO.GetString("LayoutGrid", "Info3", 0)
                    If liTemp = -1 Then liTemp = 0
                    gsFormulierData(giNrFormulierData).Info3 = liTemp

                    ' This value is stored as the raw string, with no clamping to 0 or 1.
                    lsTemp = tmpIniDO.GetString("LayoutGrid", "ToonButtonDirectInvullenDefaultAntwoorden", "0")
                    gsFormulierData(giNrFormulierData).ToonButtonDirectInvullenDefaultAntwoorden = lsTemp
                    'read layoutFormulier
                    On Error Resume Next
                    gsFormulierData(giNrFormulierData).LabelVraag = tmpIniDO.GetString("LayoutFormulier", "LabelVraag", "")
                    gsFormulierData(giNrFormulierData).lblAanwezig = tmpIniDO.GetString("LayoutFormulier", "LabelAanwezig", "")
                    gsFormulierData(giNrFormulierData).lblVoorkomenIn = tmpIniDO.GetString("LayoutFormulier", "LabelVoorkomenIn", "")
                    gsFormulierData(giNrFormulierData).lblAntwoord = tmpIniDO.GetString("LayoutFormulier", "LabelAntwoord", "")
                    gsFormulierData(giNrFormulierData).lblAanvullendOnderzoek = tmpIniDO.GetString("LayoutFormulier", "LabelAanvullendOnderzoek", "")
                    gsFormulierData(giNrFormulierData).LabelInfo1 = tmpIniDO.GetString("LayoutFormulier", "LabelInfo1", "")
                    gsFormulierData(giNrFormulierData).LabelInfo2 = tmpIniDO.GetString("LayoutFormulier", "LabelInfo2", "")
                    gsFormulierData(giNrFormulierData).LabelInfo3 = tmpIniDO.GetString("LayoutFormulier", "LabelInfo3", "")

                    'default sets
                    gsFormulierData(giNrFormulierData).NrDefaultSets = 0
                    ' Both default-set arrays are 1-based with slot 0 unused and are always
                    ' resized together, so index n of each array belongs to SetN.
                    ReDim gsFormulierData(giNrFormulierData).DefaultSets(gsFormulierData(giNrFormulierData).NrDefaultSets)
                    ReDim gsFormulierData(giNrFormulierData).DefaultSetsVraagOmVervangenAlIngevulde(gsFormulierData(giNrFormulierData).NrDefaultSets)
                    Dim liNrDefaultSetDitFormulier As Integer = 0
                    ' Reads Set1, Set2, and so on, stopping at the first missing or blank key, so
                    ' a numbering gap ends the list. Each set's replace-flag is read from the key
                    ' "SetN" followed by "VraagOmVervangenAlIngevulde", with default "0".
                    While True
                        liNrDefaultSetDitFormulier = liNrDefaultSetDitFormulier + 1
                        lsTemp = tmpIniDO.GetString("DefaultSets", "Set" & liNrDefaultSetDitFormulier.ToString, "")
                        If IsNothing(lsTemp) OrElse lsTemp.Trim = "" Then
                            Exit While
                        Else
                            gsFormulierData(giNrFormulierData).NrDefaultSets += 1
                            ReDim Preserve gsFormulierData(giNrFormulierData).DefaultSets(gsFormulierData(giNrFormulierData).NrDefaultSets)
                            gsFormulierData(giNrFormulierData).DefaultSets(gsFormulierData(giNrFormulierData).NrDefaultSets) = lsTemp
                            ReDim Preserve gsFormulierData(giNrFormulierData).DefaultSetsVraagOmVervangenAlIngevulde(gsFormulierData(giNrFormulierData).NrDefaultSets)
                            gsFormulierData(giNrFormulierData).DefaultSetsVraagOmVervangenAlIngevulde(gsFormulierData(giNrFormulierData).NrDefaultSets) = tmpIniDO.GetString("DefaultSets", "Set" & liNrDefaultSetDitFormulier.ToString & "VraagOmVervangenAlIngevulde", "0")
                        End If
                    End While
                    ' A single set is treated as no sets: the count drops to 0 while the arrays
                    ' keep their one entry, so questions then store one plain default instead of a
                    ' "#"-separated list.
                    If gsFormulierData(giNrFormulierData).NrDefaultSets = 1 Then gsFormulierData(giNrFormulierData).NrDefaultSets = 0


                    'read categorien
                    gsFormulierData(giNrFormulierData).nrData = 0
                    ' Categories are read only when Categorie1 exists. Categorie2, Categorie3 and
                    ' so on are then appended until the first empty key.
                    lsTemp = tmpIniDO.GetString("Categorien", "Categorie1", "")
                    'Valideren of er verwijzingen in het INI-bestand naar opgegeven categoriën zijn
                    If Not String.IsNullOrEmpty(lsTemp) Then
                        ' Example: Categorie1=A and Categorie2=B give "Vragen zonder
                        ' Categorie|A|B|", with the fixed no-category entry first and a separator
                        ' after every entry.
                        Dim lsCategorien As String = String.Concat("Vragen zonder Categorie|", lsTemp, "|")
                        Dim liCounterCategorie As Integer = 2
                        Dim lsCategorie As String = tmpIniDO.GetString("Categorien", "Categorie" + liCounterCategorie.ToString, "")
                        'While niet lege categorie (niet meer bestaat)
                        While lsCategorie <> ""
                            lsCategorien = String.Concat(lsCategorien, lsCategorie, "|")
                            'Volgend item toevoegen
                            liCounterCategorie += 1
                            lsCategorie = tmpIniDO.GetString("Categorien", "Categorie" + liCounterCategorie.ToString, "")
                        End While
                        gsFormulierData(giNrFormulierData).Categorien = lsCategorien
                    Else
                        gsFormulierData(giNrFormulierData).Categorien = ""
                    End If

                    'read uniquecode -> voor logische verwijzing tussen verschillende boekwerken
                    gsFormulierData(giNrFormulierData).UniekeCode = tmpIniDO.GetString("General", "UniekeCode", "")

                    'read vragen, antwoorden en keuzes
                    liTemp = 0
                    ' Questions are read from sections Vraag1, Vraag2 and so on until a section
                    ' has no Vraag text. A question that has text but no Variabele is skipped
                    ' without ending the loop, while missing text ends the list.
                    While True

                        liTemp = liTemp + 1

                        lsTemp = tmpIniDO.GetString("Vraag" & liTemp, "Vraag", "").Replace("|", " ")
                        lsCode = tmpIniDO.GetString("Vraag" & liTemp, "Variabele", "").Replace("|", " ")
                        If lsTemp = "" Then Exit While
                        If lsCode <> "" Then

                            ' Builds one record with "|" after every field, in a fixed order:
                            ' text, variable, type, choices, then the flags and texts below,
                            ' ending with Info1 to Info3. Fields are located by position, so
                            ' adding or moving a field shifts every later one.
                            lsTemp = lsTemp & "|"

                            'variable code
                            lsTemp = lsTemp & lsCode & "|"

                            'type
                            lsCode = tmpIniDO.GetString("Vraag" & liTemp, "Type", "1")
                            ' Type is limited to "1", "2" or "3", and anything else falls back to
                            ' "1". Each flag below is clamped the same way, with its own default.
                            If lsCode <> "1" And lsCode <> "2" And lsCode <> "3" Then lsCode = "1"
                            lsTemp = lsTemp & lsCode & "|"

                            'keuzes
                            lsCode = tmpIniDO.GetStringFull("Vraag" & liTemp, "Keuzes", "").Replace("|", " ")
                            lsTemp = lsTemp & lsCode & "|"

                            'aanvullend onderzoek aanvinken
                            lsCode = tmpIniDO.GetString("Vraag" & liTemp, "VraagAanvullendOnderzoek", "1")
                            If lsCode <> "1" And lsCode <> "0" Then lsCode = "1"
                            lsTemp = lsTemp & lsCode & "|"

                            'voorkomen in aanvinken
                            lsCode = tmpIniDO.GetString("Vraag" & liTemp, "VraagVoorkomenIn", "0")
                            If lsCode <> "1" And lsCode <> "0" Then lsCode = "0"
                            lsTemp = lsTemp & lsCode & "|"

                            'voorkomen in keuzes
                            lsCode = tmpIniDO.GetString("Vraag" & liTemp, "VraagVoorkomenInKeuzes", "").Replace("|", " ")
                            lsTemp = lsTemp & lsCode & "|"

                            'aanwezig aanvinken
                            lsCode = tmpIniDO.GetString("Vraag" & liTemp, "VraagAanwezig", "0")
                            ' Aanwezig allows three states, "0", "1" and "2"; any other value
                            ' becomes "0".
                            If lsCode <> "2" And lsCode <> "1" And lsCode <> "0" Then lsCode = "0"
                            lsTemp = lsTemp & lsCode & "|"

                            'verplicht Wvb
                            lsCode = tmpIniDO.GetString("Vraag" & liTemp, "VerplWvb", "0")
                            If lsCode <> "1" And lsCode <> "0" Then lsCode = "0"
                            lsTemp = lsTemp & lsCode & "|"

                            'verplicht inventarisatie
                            lsCode = tmpIniDO.GetString("Vraag" & liTemp, "VerplInv", "0")
                            If lsCode <> "1" And lsCode <> "0" Then lsCode = "0"
                            lsTemp = lsTemp & lsCode & "|"

                            'verplicht rapportage
                            lsCode = tmpIniDO.GetString("Vraag" & liTemp, "VerplRap", "0")
                            If lsCode <> "1" And lsCode <> "0" Then lsCode = "0"
                            lsTemp = lsTemp & lsCode & "|"

                            'default alle defaults
                            lsCode = ""
                            Dim lsCodeTemp As String
                            ' An empty Default falls back to Default1. This value is then the
                            ' fallback for every set that has no own entry.
                            Dim lsDefault As String = tmpIniDO.GetString("Vraag" & liTemp, "Default", "")
                            If lsDefault = "" Then lsDefault = tmpIniDO.GetString("Vraag" & liTemp, "Default1", "")
                            ' Example with three sets, Default=X and Default2=Y: set 1 finds no
                            ' Default1 and takes Default (X), set 2 takes Y, and set 3 is empty
                            ' and takes X. The result is "X#Y#X#", with a trailing "#".
                            If gsFormulierData(giNrFormulierData).NrDefaultSets > 1 Then
                                For liTeller = 1 To gsFormulierData(giNrFormulierData).NrDefaultSets
                                    lsCodeTemp = tmpIniDO.GetString("Vraag" & liTemp, "Default" & liTeller.ToString, "")
                                    If liTeller = 1 AndAlso lsCodeTemp = "" Then lsCodeTemp = tmpIniDO.GetString("Vraag" & liTemp, "Default", "")
                                    If lsCodeTemp = "" Then lsCodeTemp = lsDefault
                                    lsCode = lsCode & lsCodeTemp & "#"
                                Next
                            Else
                                lsCode = lsDefault
                            End If
                            lsTemp = lsTemp & lsCode & "|"

                            'categorie
                            lsCode = tmpIniDO.GetString("Vraag" & liTemp, "Categorie", "")
                            If Not String.IsNullOrEmpty(lsCode) Then
                                lsTemp = lsTemp & lsCode.Replace("|", " ") & "|"
                            Else
                                ' A missing Categorie is stored as "0".
                                lsTemp = lsTemp & "0" & "|"
                            End If

                            'vraag langer dan 30?
                            lsCode = tmpIniDO.GetStringFull("Vraag" & liTemp, "VraagLang", "")
                            If Not String.IsNullOrEmpty(lsCode) Then
                                lsTemp = lsTemp & lsCode.Replace("|", " ") & "|"
                            Else
                                lsTemp = lsTemp & "|"
                            End If

                            'opmerkingen tonen?
                            lsCode = tmpIniDO.GetString("Vraag" & liTemp, "ToonOpmerkingen", "0")
                            If lsCode <> "1" And lsCode <> "0" Then lsCode = "0"
                            lsTemp = lsTemp & lsCode & "|"

                            'label opmerkingen
                            lsCode = tmpIniDO.GetString("Vraag" & liTemp, "LabelOpmerkingen", "")
                            Dim lsLabelOpm_Vraag_Tekst As String = ""
                            If String.IsNullOrEmpty(lsCode) Then
                                lsCode = ""
                            End If
                            ' Labels of 25 characters or fewer are kept without measuring. Longer
                            ' labels are measured on a temporary form's Graphics at 11.25 points.
                            ' If wider than 350, the label is replaced by TEKST(4073), and the
                            ' original text, minus a trailing colon, is kept in
                            ' lsLabelOpm_Vraag_Tekst to be placed in front of
                            ' InformatieOpmerkingen below.
                            If lsCode <> "" Then
                                'Kijken in het gebruikersscherm of dit wel echt zo in 1 regel past (we hebben geen ruimte voor 2 regels)
                                If lsCode.Length > 25 Then
                                    'Als dit mislukt omdat het formulier niet op het venster past gewoon werken met de Tekst, deze
                                    'wordt dan automatisch gebruikt (Zoals de Andere)
                                    On Error Resume Next
                                    Dim lForm As System.Windows.Forms.Form = New Form
                                    Dim lGraph As Graphics = lForm.CreateGraphics
                                    Dim lFont As New Font("Microsoft Sans Serif", 11.25)
                                    Dim liLabelOpm_Vraag_Lengte As SizeF = lGraph.MeasureString(lsCode, lFont)
                                    If liLabelOpm_Vraag_Lengte.Width > (350) Then
                                        lsLabelOpm_Vraag_Tekst = lsCode
                                        'String is langer dan ruimte beschikbaar in het formulier, vervolgens labelOpmerkingen leeg maken en ander tekstje via Tekst bestand gebruiken
                                        'String opschonen van voorkomend ":" op het einde van de string
                                        If lsLabelOpm_Vraag_Tekst.EndsWith(":") Then
                                            lsLabelOpm_Vraag_Tekst = lsLabelOpm_Vraag_Tekst.Substring(0, lsLabelOpm_Vraag_Tekst.Length - 1)
                                        End If

                                        lsCode = TEKST(4073)
                                    End If
                                    ' Releases the font, graphics and form created only for the
                                    ' measurement. If measuring raised an error, Resume Next
                                    ' carries on and lsCode keeps the original label.
                                    lFont.Dispose()
                                    lGraph.Dispose()
                                    lForm.Dispose()
                                    ' Switches Resume Next off, so a later runtime error in this
                                    ' routine goes to the caller until the next form's layout
                                    ' block sets Resume Next again.
                                    On Error GoTo 0
                                End If
                            End If
                            If Not String.IsNullOrEmpty(lsCode) Then
                                lsTemp = lsTemp & lsCode.Replace("|", " ") & "|"
                            Else
                                lsTemp = lsTemp & "|"
                            End If

                            'meerdere antwoorden selecteerbaar?
                            lsCode = tmpIniDO.GetString("Vraag" & liTemp, "MultiSelect", "1")
                            If lsCode <> "1" And lsCode <> "0" Then lsCode = "1"
                            lsTemp = lsTemp & lsCode & "|"

                            'toon toelichtingen?
                            lsCode = tmpIniDO.GetString("Vraag" & liTemp, "ToonToelichtingen", "0")
                            If lsCode <> "1" And lsCode <> "0" Then lsCode = "0"
                            lsTemp = lsTemp & lsCode & "|"

                            'label toelichtingen
                            lsCode = tmpIniDO.GetString("Vraag" & liTemp, "LabelToelichtingen", "")
                            Dim lsLabelTel_Vraag_Tekst As String = ""
                            If String.IsNullOrEmpty(lsCode) Then
                                lsCode = ""
                            End If
                            ' Uses the same width check as the remarks label, with TEKST(4074) as
                            ' the replacement and lsLabelTel_Vraag_Tekst holding the moved text.
                            If lsCode <> "" Then
                                'Kijken in het gebruikersscherm of dit wel echt zo in 1 regel past (we hebben geen ruimte voor 2 regels)
                                If lsCode.Length > 25 Then
                                    'Als dit mislukt omdat het formulier niet op het venster past gewoon werken met de Tekst, deze
                                    'wordt dan automatisch gebruikt (Zoals de Andere)
                                    On Error Resume Next
                                    Dim lForm As System.Windows.Forms.Form = New Form
                                    Dim lGraph As Graphics = lForm.CreateGraphics
                                    Dim lFont As New Font("Microsoft Sans Serif", 11.25)
                                    Dim liLabelTel_Vraag_Lengte As SizeF = lGraph.MeasureString(lsCode, lFont)
                                    If liLabelTel_Vraag_Lengte.Width > (350) Then
                                        lsLabelTel_Vraag_Tekst = lsCode
                                        'String is langer dan ruimte beschikbaar in het formulier, vervolgens labelTelvkingen leeg maken en ander tekstje via Tekst bestand gebruiken

                                        'String opschonen van voorkomend ":" op het einde van de string
                                        If lsLabelTel_Vraag_Tekst.EndsWith(":") Then
                                            lsLabelTel_Vraag_Tekst = lsLabelTel_Vraag_Tekst.Substring(0, lsLabelTel_Vraag_Tekst.Length - 1)
                                        End If

                                        lsCode = TEKST(4074)
                                    End If
                                    lFont.Dispose()
                                    lGraph.Dispose()
                                    lForm.Dispose()
                                    On Error GoTo 0
                                End If
                            End If
                            If Not String.IsNullOrEmpty(lsCode) Then
                                lsTemp = lsTemp & lsCode.Replace("|", " ") & "|"
                            Else
                                lsTemp = lsTemp & "|"
                            End If

                            'standaardteksten
                            lsCode = tmpIniDO.GetString("Vraag" & liTemp, "StandaardTekstenOpmerkingen", "")
                            lsTemp = lsTemp & lsCode & "|"
                            lsCode = tmpIniDO.GetString("Vraag" & liTemp, "StandaardTekstenToelichtingen", "")
                            lsTemp = lsTemp & lsCode & "|"

                            lsCode = tmpIniDO.GetString("Vraag" & liTemp, "InformatieToelichtingen", "")
                            If String.IsNullOrEmpty(lsCode) Then
                                lsCode = ""
                            End If
                            ' When the explanations label was too wide, its text becomes the first
                            ' line of InformatieToelichtingen, or the whole field if that key is
                            ' empty. Example: moved label "Toelichting" and key "Zie foto" give
                            ' "Toelichting", a newline, then "Zie foto".
                            If lsLabelTel_Vraag_Tekst <> "" Then
                                If lsCode <> "" Then
                                    lsCode = lsLabelTel_Vraag_Tekst + ControlChars.NewLine + lsCode
                                Else
                                    lsCode = lsLabelTel_Vraag_Tekst
                                End If
                            End If
                            If Not String.IsNullOrEmpty(lsCode) Then
                                lsTemp = lsTemp & lsCode.Replace("|", " ") & "|"
                            Else
                                lsTemp = lsTemp & "|"
                            End If
                            lsCode = tmpIniDO.GetString("Vraag" & liTemp, "InformatieOpmerkingen", "")
                            If String.IsNullOrEmpty(lsCode) Then
                                lsCode = ""
                            End If
                            ' Same merge for the remarks label. The remarks info field comes after
                            ' the explanations info field in the record.
                            If lsLabelOpm_Vraag_Tekst <> "" Then
                                If lsCode <> "" Then
                                    lsCode = lsLabelOpm_Vraag_Tekst + ControlChars.NewLine + lsCode
                                Else
                                    lsCode = lsLabelOpm_Vraag_Tekst
                                End If
                            End If
                            If Not String.IsNullOrEmpty(lsCode) Then
                                lsTemp = lsTemp & lsCode.Replace("|", " ") & "|"
                            Else
                                lsTemp = lsTemp & "|"
                            End If

                            'csc approved
                            lsCode = tmpIniDO.GetString("Vraag" & liTemp, "ApprovedAnswer", "")
                            If Not String.IsNullOrEmpty(lsCode) Then
                                lsTemp = lsTemp & lsCode & "|"
                            Else
                                lsTemp = lsTemp & "|"
                            End If

                            'info 1-2-3
                            lsCode = tmpIniDO.GetString("Vraag" & liTemp, "Info1", "")
                            If String.IsNullOrEmpty(lsCode) Then
                                lsTemp = lsTemp & "|"
                            Else
                                lsTemp = lsTemp & lsCode.Replace("|", " ") & "|"
                            End If
                            lsCode = tmpIniDO.GetString("Vraag" & liTemp, "Info2", "")
                            If String.IsNullOrEmpty(lsCode) Then
                                lsTemp = lsTemp & "|"
                            Else
                                lsTemp = lsTemp & lsCode.Replace("|", " ") & "|"
                            End If
                            lsCode = tmpIniDO.GetString("Vraag" & liTemp, "Info3", "")
                            If String.IsNullOrEmpty(lsCode) Then
                                lsTemp = lsTemp & "|"
                            Else
                                lsTemp = lsTemp & lsCode.Replace("|", " ") & "|"
                            End If

                            'verwerken naar array
                            'aantal data
                            gsFormulierData(giNrFormulierData).nrData = gsFormulierData(giNrFormulierData).nrData + 1
                            ReDim Preserve gsFormulierData(giNrFormulierData).Data(gsFormulierData(giNrFormulierData).nrData)
                            gsFormulierData(giNrFormulierData).Data(gsFormulierData(giNrFormulierData).nrData) = lsTemp

                        End If
                    End While

                    ' A form with no stored question is dropped by shrinking the array, so the
                    ' next file reuses the same slot and Volgnummer.
                    If gsFormulierData(giNrFormulierData).nrData = 0 Then
                        giNrFormulierData = giNrFormulierData - 1
                        ReDim Preserve gsFormulierData(giNrFormulierData)
                    End If

                End If
            Next

        End If
        ' The flag is set after every completed scan of the folder, even when no form was found.
        gbFlagEigenFormulierenIngelezen = True

    End Sub

#End Region

#Region "Log to Website Database Subroutine met Tekst"
    ''' <summary>
    ''' Each call creates its own MelleRia.Algemeen object and sets its Activation value. It then
    ''' passes along the software name, full version, licence serial, company name and ID,
    ''' gsLogPermission, and the caller's title, remarks, log type and severity. The object is
    ''' released after this single call.
    ''' </summary>
    Public Sub LogToWebsiteDatabaseSub(ByVal lsTitle As String, ByVal lsRemarks As String, ByVal liLogType As Integer, ByVal loLogSeverity As Integer)
        Dim RALVORIAAlgemeen As New MelleRia.Algemeen
        RALVORIAAlgemeen.Activation = "YOUR_ACTIVATION_KEY"
        ' Company name and ID come from gsRALVORIAAlgemeen, so it must be created before any log call.
        RALVORIAAlgemeen.LogToDBdirect(gsSoftwareNaam, gsVersieFull, gsSerienumLicentie, gsRALVORIAAlgemeen.CompanyName, gsRALVORIAAlgemeen.CompanyGCSID, lsTitle, lsRemarks, liLogType, loLogSeverity, gsLogPermission)
        RALVORIAAlgemeen = Nothing
    End Sub
#End Region

#Region "Initialiseer gsRALVORIATimewax"
    ''' <summary>
    ''' Wraps LoadInstanceTimewaxDLLSub so that any exception during construction or setup comes
    ''' back as False instead of propagating; callers only ever see True or False.
    ''' </summary>
    Public Function LoadInstanceTimewaxDLL(ByVal ConfigCentralFolder As String, ByVal ConfigUserFolder As String) As Boolean
        Try
            If Not LoadInstanceTimewaxDLLSub(ConfigCentralFolder, ConfigUserFolder) Then Return False
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function LoadInstanceTimewaxDLLSub(ByVal ConfigCentralFolder As String, ByVal ConfigUserFolder As String) As Boolean
        Dim lbOK As Boolean
        ' gsRALVORIATimewax is assigned before lbOK is checked. After a False result, it may hold an
        ' instance whose constructor reported failure.
        gsRALVORIATimewax = New RALVORIA.Applications.RALVORIA_Timewax_Functions("YOUR_TIMEWAX_LICENSE_KEY", lbOK, ConfigCentralFolder, ConfigUserFolder)
        ' The constructor reports success through its lbOK argument; when it reports failure, the
        ' log file is not set.
        If Not lbOK Then Return False
        ' The log path is a plain concatenation, so gsDirConfig must supply the trailing separator
        ' for the file to land inside that folder.
        gsRALVORIATimewax.LogFile = gsDirConfig & gsNameLogFile
        Return True
    End Function
#End Region

#Region "Encryptie / Decryptie"
    ''' <summary>
    ''' Returns the input unchanged when the text or the company ID is empty. Otherwise the key
    ''' string is a fixed prefix plus the trimmed, upper-cased ID, so " ab12 " becomes "AB12". If
    ''' decryption returns "ERROR", the input comes back as is, so text that was never encrypted
    ''' passes through.
    ''' </summary>
    Public Function PostcodeNLOntsleutelKeys(ByVal TekstOmTeOntsleutelen As String, ByVal BedrijfsID As String) As String
        Dim TekstTerugOntsleuteld As String = TekstOmTeOntsleutelen
        'Te Ontsleutelen Tekst afhandelen
        If (TekstTerugOntsleuteld <> "") AndAlso (BedrijfsID <> "") Then
            Dim tekstzonderencryptie As String = TekstTerugOntsleuteld
            Dim tempStr As String = tekstzonderencryptie
            ' InitialiseerKeyEnIV runs right before the cipher call so that the decryption uses
            ' the key string built for this ID.
            InitialiseerKeyEnIV("YOUR_KEY_PREFIX_" & BedrijfsID.Trim.ToUpper)
            ' The result is trimmed before the "ERROR" check, so the sentinel is still detected
            ' when surrounded by spaces.
            tempStr = Trim(OntsleutelTekst(TekstTerugOntsleuteld))
            If tempStr = "ERROR" Then tempStr = tekstzonderencryptie
            TekstTerugOntsleuteld = tempStr
        End If
        Return TekstTerugOntsleuteld
    End Function
    ''' <summary>
    ''' Only empty text is returned untouched. The key string is built from
    ''' gsRALVORIAAlgemeen.CompanyGCSID, trimmed and upper-cased, so that object must exist before
    ''' this call. An "ERROR" result falls back to the plain input.
    ''' </summary>
    Public Function PostcodeNLVersleutelKeys(ByVal TekstOmTeVersleutelen As String, ByVal BedrijfsID As String) As String
        Dim TekstTerugVersleuteld As String = TekstOmTeVersleutelen
        'Te Versleutelen Tekst afhandelen
        If TekstTerugVersleuteld <> "" Then
            Dim tempStr As String = TekstTerugVersleuteld
            InitialiseerKeyEnIV("YOUR_KEY_PREFIX_" & gsRALVORIAAlgemeen.CompanyGCSID.Trim.ToUpper)
            tempStr = Trim(VersleutelTekst(TekstTerugVersleuteld))
            If tempStr = "ERROR" Then tempStr = TekstTerugVersleuteld
            TekstTerugVersleuteld = tempStr
        End If
        Return TekstTerugVersleuteld
    End Function
#End Region

End Module

' Validates three kinds of inspection items: desk research sources, exclusions/limitations, and
' exclusions/limitations/ZBE linked to a measurement point. Each validator reads pipe-separated
' record fields with GetField and passes each one to ValidateControlsAlgemeenExt, together with a
' control name and a message label. Without an edit form, the stored record is checked field by
' field and checking stops at the first failure. When the hard validation setting is "3" and an
' inspection form and a 1-based position are supplied, the failing item is then selected on that
' form and its editor is opened. With an edit form, the form's own controls are checked and False
' is returned at the first failure.
Imports System.Data.SqlClient
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports RALVORIA.GeneralClass
Imports RALVORIA.PDFClass
Imports RALVORIA.ImageClass
Imports RALVORIA.Barcode
Imports AxAcroPDFLib
Imports System.Drawing.Text
Imports RALVORIA.Asbestos.RALVORIAAsbestos

Partial Module ShowHide
#Region "Desk Research"
    ''' <summary>
    ''' Returns True when every required field for the source type passes. lsTypeBron "12" selects
    ''' the building history checks, "1" to "5" select the interviewee checks, and any other value
    ''' selects the document checks. liX is the item's 1-based position in the inspection form's
    ''' source list.
    ''' </summary>
    Public Function ValidateControlsDeskresearch(ByVal lsRecord As String, ByRef lvForm As Deskresearchbronnen, ByVal lsTypeBron As String, Optional ByRef lvFormInspectie As Inspectie = Nothing, Optional ByVal liX As Integer = -1) As Boolean
        ' The shared status is cleared before any check, and the success path writes "0" again
        ' before returning True.
        gsValidateControlsAlgemaanStatus = "0"
        ' Check if de controls zichtbaar zijn
        If IsNothing(lvForm) Then
            ' Once one check fails, this flag makes every later check skip, so only the first
            ' missing field is reported for this item.
            Dim lbNietZichtbaar As Boolean = False ' als one of thje controls niet zichtbaar is dan done for

            ' For type "12", the location, description and year checks are replaced by the
            ' building history fields 19 to 23, and all of these are skipped when field 24 is "1".
            If lsTypeBron = "12" Then
                If GetField(lsRecord, 24) <> "1" Then
                    ' Verbouwing in jaar aanvinken (Verbouwing in jaar <jaartal>)
                    If lbNietZichtbaar = False Then
                        ' Each label names the item by field 2, so a record whose field 2 is
                        ' "Tekening" produces the label "'Verbouwing in jaar' voor het desk
                        ' research item 'Tekening'".
                        If ValidateControlsAlgemeenExt(GetField(lsRecord, 19), "DeskresearchBouwgeschiedenisVerbouwingsjaar", "1", "'Verbouwing in jaar' voor het desk research item '" & GetField(lsRecord, 2) & "'", Nothing, Nothing, Nothing, Nothing, Nothing) = False Then
                            lbNietZichtbaar = True
                        End If
                    End If
                    'Mogelijk velsavia in
                    If lbNietZichtbaar = False Then
                        If ValidateControlsAlgemeenExt(GetField(lsRecord, 20), "DeskresearchBouwgeschiedenisMogelijkeVelsavia", "1", "'Mogelijk velsavia in' voor het desk research item '" & GetField(lsRecord, 2) & "'", Nothing, Nothing, Nothing, Nothing, Nothing) = False Then
                            lbNietZichtbaar = True
                        End If
                    End If
                    'Plannen voor toekomst
                    If lbNietZichtbaar = False Then
                        If ValidateControlsAlgemeenExt(GetField(lsRecord, 21), "DeskresearchBouwgeschiedenisPlannen", "1", "'Plannen voor toekomst' voor het desk research item '" & GetField(lsRecord, 2) & "'", Nothing, Nothing, Nothing, Nothing, Nothing) = False Then
                            lbNietZichtbaar = True
                        End If
                    End If
                    'Eerdere Inventarisatie
                    If lbNietZichtbaar = False Then
                        If ValidateControlsAlgemeenExt(GetField(lsRecord, 22), "DeskresearchBouwgeschiedenisEerdereInventarisatie", "1", "'Eerdere Inventarisatie' voor het desk research item '" & GetField(lsRecord, 2) & "'", Nothing, Nothing, Nothing, Nothing, Nothing) = False Then
                            lbNietZichtbaar = True
                        End If
                    End If
                    'Eerdere Sanering
                    If lbNietZichtbaar = False Then
                        If ValidateControlsAlgemeenExt(GetField(lsRecord, 23), "DeskresearchBouwgeschiedenisEerdereSanering", "1", "'Eerdere Sanering' voor het desk research item '" & GetField(lsRecord, 2) & "'", Nothing, Nothing, Nothing, Nothing, Nothing) = False Then
                            lbNietZichtbaar = True
                        End If
                    End If
                End If
            Else
                'Bron Locatie
                If lbNietZichtbaar = False Then
                    ' Every type other than "12" needs location (field 11), description (field 7)
                    ' and year (field 18). The year check passes "0" where the others pass "1".
                    If ValidateControlsAlgemeenExt(GetField(lsRecord, 11), "DeskresearchBronLocatieOpname", "1", "'Locatie opname' voor het desk research item '" & GetField(lsRecord, 2) & "'", Nothing, Nothing, Nothing, Nothing, Nothing) = False Then
                        lbNietZichtbaar = True
                    End If
                End If
                'Bron betrouwbaarheid
                If lbNietZichtbaar = False Then
                    If ValidateControlsAlgemeenExt(GetField(lsRecord, 7), "DeskresearchBronBeschrijving", "1", "'Beschrijving/Conclusie' voor het desk research item '" & GetField(lsRecord, 2) & "'", Nothing, Nothing, Nothing, Nothing, Nothing) = False Then
                        lbNietZichtbaar = True
                    End If
                End If
                'Bron Jaar
                If lbNietZichtbaar = False Then
                    If ValidateControlsAlgemeenExt(GetField(lsRecord, 18), "DeskresearchBronJaar", "0", "'Jaar' voor het desk research item '" & GetField(lsRecord, 2) & "'", Nothing, Nothing, Nothing, Nothing, Nothing) = False Then
                        lbNietZichtbaar = True
                    End If
                End If
            End If

            ' This choice is independent of the one above, so a type "12" source also falls into
            ' the document branch below.
            If lsTypeBron = "1" Or lsTypeBron = "2" Or lsTypeBron = "3" Or lsTypeBron = "4" Or lsTypeBron = "5" Then
                'Naam van de geinterviewde
                If lbNietZichtbaar = False Then
                    ' Interview sources "1" to "5" need the interviewee's name (field 16), phone
                    ' (field 13) and function (field 12).
                    If ValidateControlsAlgemeenExt(GetField(lsRecord, 16), "DeskresearchBronNaamGeinterviewde", "1", "'Naam van de geinterviewde' voor het desk research item '" & GetField(lsRecord, 2) & "'", Nothing, Nothing, Nothing, Nothing, Nothing) = False Then
                        lbNietZichtbaar = True
                    End If
                End If
                'Telefoon van de geinterviewde
                If lbNietZichtbaar = False Then
                    If ValidateControlsAlgemeenExt(GetField(lsRecord, 13), "DeskresearchBronTelefoonGeinterviewde", "1", "'Telefoon van de geinterviewde' voor het desk research item '" & GetField(lsRecord, 2) & "'", Nothing, Nothing, Nothing, Nothing, Nothing) = False Then
                        lbNietZichtbaar = True
                    End If
                End If
                'Functie van de geinterviewde
                If lbNietZichtbaar = False Then
                    If ValidateControlsAlgemeenExt(GetField(lsRecord, 12), "DeskresearchBronFunctieGeinterviewde", "1", "'Functie van de geinterviewde' voor het desk research item '" & GetField(lsRecord, 2) & "'", Nothing, Nothing, Nothing, Nothing, Nothing) = False Then
                        lbNietZichtbaar = True
                    End If
                End If
            Else
                'Bron Document
                If lbNietZichtbaar = False Then
                    ' All non-interview sources, type "12" included, need the document (field 5)
                    ' and its origin (field 14).
                    If ValidateControlsAlgemeenExt(GetField(lsRecord, 5), "DeskresearchBronDocument", "1", "'Document' voor het desk research item '" & GetField(lsRecord, 2) & "'", Nothing, Nothing, Nothing, Nothing, Nothing) = False Then
                        lbNietZichtbaar = True
                    End If
                End If
                'Bron Herkomst document
                If lbNietZichtbaar = False Then
                    If ValidateControlsAlgemeenExt(GetField(lsRecord, 14), "DeskresearchBronHerkomstDocument", "1", "'Herkomst document' voor het desk research item '" & GetField(lsRecord, 2) & "'", Nothing, Nothing, Nothing, Nothing, Nothing) = False Then
                        lbNietZichtbaar = True
                    End If
                End If
            End If

            If lbNietZichtbaar Then
                ' The jump to the failing item happens only in hard validation mode "3", with a
                ' positive position and an inspection form given. Otherwise the caller only
                ' receives False.
                If gsRALVORIAAlgemeen.gsValidateHard = "3" And liX > 0 And Not IsNothing(lvFormInspectie) Then
                    ' Any error while selecting the item or opening its editor is swallowed, so
                    ' the method still returns False below.
                    Try
                        ' liX is 1-based while SelectedIndex is 0-based, so item 3 selects index
                        ' 2.
                        lvFormInspectie.lstDeskresearchbron.SelectedIndex = liX - 1
                        lvFormInspectie.lstDeskresearchbron.Focus()
                        Dim lsendE As System.Windows.Forms.Button
                        lsendE = lvFormInspectie.btnDeskresearchbronEdit
                        lsendE.Name = "btndeskresearchbronedit"
                        ' The form's click handler is called directly with the edit button as
                        ' sender, named just before the call, and with no event arguments.
                        lvFormInspectie.btnDeskresearchbron_click(lsendE, Nothing)
                    Catch ex As Exception
                    End Try
                End If
                Return False
            End If
        Else
            'Bron Locatie
            If ValidateControlsAlgemeenExt(GetField(lsRecord, 11), "DeskresearchBronLocatieOpname", "1", TEKST(2751), lvForm.txtLocatieOpname, Nothing, Nothing, Nothing, Nothing) = False Then Return False
            'Bron betrouwbaarheid
            If ValidateControlsAlgemeenExt(GetField(lsRecord, 7), "DeskresearchBronBeschrijving", "1", TEKST(256), lvForm.txtConclusie, Nothing, Nothing, Nothing, Nothing) = False Then Return False
            'Bron Jaar
            If ValidateControlsAlgemeenExt(GetField(lsRecord, 18), "DeskresearchBronJaar", "0", TEKST(3034), lvForm.txtJaar, Nothing, Nothing, Nothing, Nothing) = False Then Return False
            ' In the form branch, the location, description and year checks run for every type,
            ' including "12", which gets no building history checks here. Each check receives the
            ' form's own control and a TEKST label and returns False at once on failure.
            If lsTypeBron = "1" Or lsTypeBron = "2" Or lsTypeBron = "3" Or lsTypeBron = "4" Or lsTypeBron = "5" Then
                'Naam van de geinterviewde
                If ValidateControlsAlgemeenExt(GetField(lsRecord, 16), "DeskresearchBronNaamGeinterviewde", "1", TEKST(2458), lvForm.txtNaamGeinterviewde, Nothing, Nothing, Nothing, Nothing) = False Then Return False
                'Telefoon van de geinterviewde
                If ValidateControlsAlgemeenExt(GetField(lsRecord, 13), "DeskresearchBronTelefoonGeinterviewde", "1", TEKST(2748), lvForm.txtTelefoonnummer, Nothing, Nothing, Nothing, Nothing) = False Then Return False
                'Functie van de geinterviewde
                If ValidateControlsAlgemeenExt(GetField(lsRecord, 12), "DeskresearchBronFunctieGeinterviewde", "1", TEKST(2749), lvForm.txtFunctie, Nothing, Nothing, Nothing, Nothing) = False Then Return False
            Else
                'Bron Document
                If ValidateControlsAlgemeenExt(GetField(lsRecord, 5), "DeskresearchBronDocument", "1", TEKST(2742), lvForm.txtDocument, Nothing, Nothing, Nothing, Nothing) = False Then Return False
                'Bron Herkomst document
                If ValidateControlsAlgemeenExt(GetField(lsRecord, 14), "DeskresearchBronHerkomstDocument", "1", TEKST(2750), lvForm.txtHerkomstDocument, Nothing, Nothing, Nothing, Nothing) = False Then Return False

                ' The validated checkbox (field 17) is checked only in the form branch and only
                ' for document sources.
                If ValidateControlsAlgemeenCheckboxesExt(GetField(lsRecord, 17), "DeskresearchBronGevalideerd", "1", TEKST(2446), Nothing, Nothing) = False Then Return False
            End If

        End If
        gsValidateControlsAlgemaanStatus = "0"
        Return True
    End Function
#End Region
#Region "Uitsluitingen en beperkingen"
    ''' <summary>
    ''' Returns True when the occurrence description (field 6), reason (field 5) and
    ''' further-investigation choice (field 7) pass. Field 4 names the item in messages. The photo
    ''' requirement is checked only in the record branch; the form branch checks the three controls
    ''' alone.
    ''' </summary>
    Public Function ValidateControlsUitsluitingenEnBeperkingen(ByVal lsRecord As String, ByRef lvForm As UitsluitingBeperkingAlgemeen, Optional ByRef lvFormInspectie As Inspectie = Nothing, Optional ByVal liX As Integer = -1) As Boolean
        gsValidateControlsAlgemaanStatus = "0"
        ' Check if de controls zichtbaar zijn
        If IsNothing(lvForm) Then
            ' As in the desk research check, the flag stops every later check after the first
            ' failure.
            Dim lbNietZichtbaar As Boolean = False ' als one of thje controls niet zichtbaar is dan done for

            'Om. voorkomen
            If lbNietZichtbaar = False Then
                If ValidateControlsAlgemeenExt(GetField(lsRecord, 6), "UitsluitingBeperkingOmschrijvingVoorkomen", "1", "'Omschrijving voorkomen' voor de uitsluiting/beperking '" & GetField(lsRecord, 4) & "'", Nothing, Nothing, Nothing, Nothing, Nothing) = False Then
                    lbNietZichtbaar = True
                End If
            End If
            'Reden
            If lbNietZichtbaar = False Then
                If ValidateControlsAlgemeenExt(GetField(lsRecord, 5), "UitsluitingBeperkingReden", "1", "'Reden' voor de uitsluiting/beperking '" & GetField(lsRecord, 4) & "'", Nothing, Nothing, Nothing, Nothing, Nothing) = False Then
                    lbNietZichtbaar = True
                End If
            End If
            'Aanvullend onderzoek
            If lbNietZichtbaar = False Then
                If ValidateControlsAlgemeenExt(GetField(lsRecord, 7), "UitsluitingBeperkingAanvullendOnderzoek", "1", "'Aanvullend onderzoek' voor de uitsluiting/beperking '" & GetField(lsRecord, 4) & "'", Nothing, Nothing, Nothing, Nothing, Nothing) = False Then
                    lbNietZichtbaar = True
                End If
            End If

            ' foto verplicht
            Dim lbFoto As Boolean = False
            ' The photo check runs only when the text checks passed and field 9 holds a value.
            If lbNietZichtbaar = False Then
                If GetField(lsRecord, 9) <> "" Then
                    ' A photo counts as present when any of the first giNr19Records entries of
                    ' gs19Records starts with "19|", then field 9, then "|". With field 9 "42", a
                    ' line "19|42|..." matches, while "19|420|..." does not because of the closing
                    ' pipe.
                    If giNr19Records > 0 Then
                        For lii As Integer = 1 To giNr19Records
                            If gs19Records(lii).StartsWith("19|" & GetField(lsRecord, 9) & "|") Then
                                lbFoto = True
                                Exit For
                            End If
                        Next
                    End If

                    If lbFoto = False Then
                        ' ValidateControlsAlgemeenFotosGemaakt is consulted only when no matching
                        ' line exists, and its failure counts like a missing field.
                        If ValidateControlsAlgemeenFotosGemaakt("UitsluitingBeperkingFotoAfbeelding", "0", "de uitsluiting of beperking '" & GetField(lsRecord, 4) & "'", Nothing) = False Then
                            lbNietZichtbaar = True
                        End If
                    End If
                End If
            End If

            If lbNietZichtbaar Then

                ' Same conditions as for desk research before the failing item is opened on the
                ' inspection form.
                If gsRALVORIAAlgemeen.gsValidateHard = "3" And liX > 0 And Not IsNothing(lvFormInspectie) Then
                    Try
                        Try
                            ' Find with True searches the whole tree for key "N2T5". The first
                            ' match is selected and scrolled into view; an error here is ignored,
                            ' so the list selection below still runs.
                            Dim foundNodes As TreeNode() = lvFormInspectie.treeProject.Nodes.Find("N2T5", True)
                            If foundNodes.Length > 0 Then
                                lvFormInspectie.treeProject.SelectedNode = foundNodes(0)
                                foundNodes(0).EnsureVisible()
                            End If
                        Catch ex As Exception
                        End Try

                        ' Converts the 1-based position to the list's 0-based index before opening
                        ' the editor through its click handler.
                        lvFormInspectie.lstBeperkingenSep.SelectedIndex = liX - 1
                        lvFormInspectie.lstBeperkingenSep.Focus()
                        Dim lsendE As System.Windows.Forms.Button
                        lsendE = lvFormInspectie.btnBeperkingenSepEdit
                        lsendE.Name = "btnBeperkingenSepEdit"
                        lvFormInspectie.btnBeperkingenSepEdit_Click(lsendE, Nothing)
                    Catch ex As Exception
                    End Try
                End If
                Return False
            End If
        Else
            'Omschrijving voorkomen
            If ValidateControlsAlgemeenExt(GetField(lsRecord, 6), "UitsluitingBeperkingOmschrijvingVoorkomen", "1", TEKST(2217), lvForm.txtOmschrijvingVoorkomen, Nothing, Nothing, Nothing, Nothing) = False Then Return False
            'Reden
            If ValidateControlsAlgemeenExt(GetField(lsRecord, 5), "UitsluitingBeperkingReden", "1", TEKST(2218), lvForm.txtReden, Nothing, Nothing, Nothing, Nothing) = False Then Return False
            'Aanvullend onderzoek
            If ValidateControlsAlgemeenExt(GetField(lsRecord, 7), "UitsluitingBeperkingAanvullendOnderzoek", "1", TEKST(2216), lvForm.cmbNaderOnderzoek, Nothing, Nothing, Nothing, Nothing) = False Then Return False
        End If
        gsValidateControlsAlgemaanStatus = "0"
        Return True
    End Function
    ''' <summary>
    ''' Runs the same three checks for ZBE items, with messages that also name the measurement point
    ''' when one can be found. The form branch uses its own TEKST labels.
    ''' </summary>
    Public Function ValidateControlsUitsluitingenEnBeperkingenZBE(ByVal lsRecord As String, ByRef lvForm As UitsluitingBeperkingZBE, Optional ByRef lvFormInspectie As Inspectie = Nothing, Optional ByVal liX As Integer = -1) As Boolean
        gsValidateControlsAlgemaanStatus = "0"
        Dim lsMP As String = ""
        ' "-1" means no measurement point was found; it is tested below to choose the message
        ' form.
        Dim lsMPNR As String = "-1"
        Dim liNR19Id As Integer = -1
        Try
            ' Field 2 is converted implicitly to Integer. A non-numeric value throws, the Catch
            ' swallows the error, and liNR19Id stays -1.
            liNR19Id = GetField(lsRecord, 2)
            If NFLDS > 0 Then
                For lii As Integer = 1 To NFLDS
                    ' Only FLDS entries whose KEYFLD is "1" are considered. Each entry is prefixed
                    ' with "1|" before it is read, and the first entry whose field 6 equals the id
                    ' supplies its field 2 as the measurement point number.
                    If KEYFLD(lii) = "1" Then
                        If GetField("1|" & FLDS(lii), 6) = liNR19Id.ToString Then
                            lsMPNR = GetField("1|" & FLDS(lii), 2)
                            Exit For
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
        ' If field 4 is "Kelder" and the matched point is "3", the suffix becomes "voor de
        ' uitsluiting/beperking/ZBE 'Kelder' van meetpunt '3'". Without a match, the "van
        ' meetpunt" part is left out.
        If liNR19Id = -1 Or lsMPNR = "-1" Then
            lsMPNR = "voor de uitsluiting/beperking/ZBE '" & GetField(lsRecord, 4) & "'"
        Else
            lsMPNR = "voor de uitsluiting/beperking/ZBE '" & GetField(lsRecord, 4) & "' van meetpunt '" & lsMPNR & "'"
        End If

        ' Check if de controls zichtbaar zijn
        If IsNothing(lvForm) Then
            ' The same stop-at-first-failure flag as above, covering the three text checks.
            Dim lbNietZichtbaar As Boolean = False ' als one of thje controls niet zichtbaar is dan done for

            'Om. voorkomen
            If lbNietZichtbaar = False Then
                ' Each label is the field name followed by the suffix built above, so the message
                ' identifies both the item and its measurement point.
                If ValidateControlsAlgemeenExt(GetField(lsRecord, 6), "UitsluitingBeperkingOmschrijvingVoorkomen", "1", "'Omschrijving voorkomen' " & lsMPNR, Nothing, Nothing, Nothing, Nothing, Nothing) = False Then
                    lbNietZichtbaar = True
                End If
            End If
            'Reden
            If lbNietZichtbaar = False Then
                If ValidateControlsAlgemeenExt(GetField(lsRecord, 5), "UitsluitingBeperkingReden", "1", "'Reden' " & lsMPNR, Nothing, Nothing, Nothing, Nothing, Nothing) = False Then
                    lbNietZichtbaar = True
                End If
            End If
            'Aanvullend onderzoek
            If lbNietZichtbaar = False Then
                If ValidateControlsAlgemeenExt(GetField(lsRecord, 7), "UitsluitingBeperkingAanvullendOnderzoek", "1", "'Aanvullend onderzoek' " & lsMPNR, Nothing, Nothing, Nothing, Nothing, Nothing) = False Then
                    lbNietZichtbaar = True
                End If
            End If

            If lbNietZichtbaar Then

                If gsRALVORIAAlgemeen.gsValidateHard = "3" And liX > 0 And Not IsNothing(lvFormInspectie) Then
                    Try

                    Catch ex As Exception
                    End Try
                End If
                Return False
            End If
        Else
            'Omschrijving voorkomen
            If ValidateControlsAlgemeenExt(GetField(lsRecord, 6), "UitsluitingBeperkingOmschrijvingVoorkomen", "1", TEKST(102), lvForm.txtOmschrijvingVoorkomen, Nothing, Nothing, Nothing, Nothing) = False Then Return False
            'Reden
            If ValidateControlsAlgemeenExt(GetField(lsRecord, 5), "UitsluitingBeperkingReden", "1", TEKST(107), lvForm.txtReden, Nothing, Nothing, Nothing, Nothing) = False Then Return False
            'Aanvullend onderzoek
            If ValidateControlsAlgemeenExt(GetField(lsRecord, 7), "UitsluitingBeperkingAanvullendOnderzoek", "1", TEKST(101), lvForm.cmbNaderOnderzoek, Nothing, Nothing, Nothing, Nothing) = False Then Return False
        End If
        gsValidateControlsAlgemaanStatus = "0"
        Return True
    End Function
#End Region
End Module

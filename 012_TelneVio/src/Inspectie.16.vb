' Manages the analysis-order list and the reference-sample choices on the inspection form. The
' orders live in the 1-based array gs17Records, whose count is giNr17Records; list row n maps to
' record n + 1, and GetField/SetField read and write its numbered fields. A double-click opens an
' order's PDF, or builds it through the lab-order viewer and then retries. Selecting a row shows
' the resend and delete buttons only for orders still waiting to be sent. Delete and resend change
' the array, then refresh the list and save, in that order. The last method builds the distinct
' list of sample codes that the reference-sample column may hold.
Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

    Private Sub cmbAanpakVervolg_MarginChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAanpakVervolg.MarginChanged

    End Sub

    ''' <summary>
    ''' Opens the selected order. It prefers an existing PDF next to the order file. Otherwise it
    ''' configures a MelleRia.InzienLabOpdracht viewer from the lab ini files and shows it. The Do
    ''' loop makes at most two passes.
    ''' </summary>
    Private Sub lstAnalyseopdrachten_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAnalyseopdrachten.DoubleClick
        Dim myInzienLabOpdracht As MelleRia.InzienLabOpdracht = Nothing
        Dim Index As Integer = -1
        Dim lsBestand, lsValue As String
        Dim lnStpSender As Integer = 0
        ' Pass marker for the loop: 1 on the first pass, set to 2 after the viewer has run. On the
        ' second pass the PDF checks run again, and if no PDF is found the code falls into the
        ' message branch and exits, so the loop cannot repeat a third time.
        Dim lnStpFileExist As Integer = 1

        Try
            ' Item(0) throws when nothing is selected; the Catch turns that into -1, so every
            ' later step is skipped.
            Index = lstAnalyseopdrachten.SelectedIndices.Item(0)
        Catch ex As Exception
            Index = -1
        End Try
        If Index > -1 Then
            ' The list index is zero-based and the records are one-based, so the first row, index
            ' 0, reads gs17Records(1).
            If Index + 1 <= giNr17Records Then
                ' Field 8 holds the order file name. Its last four characters are treated as the
                ' extension and replaced by ".pdf", so "O_P1_3_Lab.xml" is looked up as
                ' "O_P1_3_Lab.pdf".
                lsBestand = GetField(gs17Records(Index + 1), 8)
                Do
                    If lsBestand <> "" Then
                        ' The analyseopdrachten subfolder is checked first and the project folder
                        ' second. Whichever PDF is found is opened and the handler ends, even if
                        ' Process.Start fails.
                        If System.IO.File.Exists(gsDirProjectAktueel & "analyseopdrachten\" & lsBestand.Substring(0, lsBestand.Length - 4) & ".pdf") Then
                            Try
                                Call Process.Start(gsDirProjectAktueel & "analyseopdrachten\" & lsBestand.Substring(0, lsBestand.Length - 4) & ".pdf")
                            Catch ex As Exception
                                Call MsgBox(TEKST(2382) & " " & ex.Message.ToString, vbInformation, gsSoftwareNaam)
                            End Try
                            Exit Sub
                        ElseIf System.IO.File.Exists(gsDirProjectAktueel & lsBestand.Substring(0, lsBestand.Length - 4) & ".pdf") Then
                            Try
                                Call Process.Start(gsDirProjectAktueel & lsBestand.Substring(0, lsBestand.Length - 4) & ".pdf")
                            Catch ex As Exception
                                Call MsgBox(TEKST(2382) & " " & ex.Message.ToString, vbInformation, gsSoftwareNaam)
                            End Try
                            Exit Sub
                        End If
                    Else
                        ' An empty file name in field 8 means there is nothing to open or view.
                        Call MsgBox(TEKST(2383), MsgBoxStyle.Information, gsSoftwareNaam)
                        Exit Sub
                    End If

                    ' The viewer is only built on the first pass and only when the order file
                    ' itself exists in the project folder.
                    If lnStpFileExist = 1 And System.IO.File.Exists(gsDirProjectAktueel & lsBestand) Then
                        Dim lbReader As Boolean = True

                        Try
                            ' If construction throws, lbReader stays False and the handler leaves
                            ' quietly through the Exit Sub further down.
                            myInzienLabOpdracht = New MelleRia.InzienLabOpdracht
                        Catch ex As Exception
                            lbReader = False
                        End Try
                        If lbReader = True Then
                            myInzienLabOpdracht.BestandsnaamOpdrachtbestand = gsDirProjectAktueel & lsBestand
                            ' Fields 3, 2 and 10 supply status, creation date and laboratorium.
                            ' The XSD and offer paths start empty so the completeness check after
                            ' the lab scan can tell whether a lab was matched.
                            myInzienLabOpdracht.Status = GetField(gs17Records(Index + 1), 3)
                            myInzienLabOpdracht.DatumAanmaak = GetField(gs17Records(Index + 1), 2)
                            myInzienLabOpdracht.Laboratorium = GetField(gs17Records(Index + 1), 10)
                            myInzienLabOpdracht.Projnaam = gsProjnaam
                            myInzienLabOpdracht.XSDOpdrachtbestandToUse = ""
                            myInzienLabOpdracht.Aanbodbestand = ""
                            myInzienLabOpdracht.AanbodbestandXSD = ""
                            Dim lsini, lsinialgemeen As String
                            Dim iniLaboratorium, iniLaboratoriumAlgemeen As iniFile
                            Dim lsSoort As String
                            lsini = ""
                            lsinialgemeen = ""
                            ' For both ini files the local config folder wins over the central
                            ' one, and the central copy is used only when the local one is absent.
                            If System.IO.File.Exists(gsDirConfig & "LaboratoriumAlgemeen.ini") Then
                                lsinialgemeen = gsDirConfig & "LaboratoriumAlgemeen.ini"
                            End If
                            If lsinialgemeen = "" And System.IO.File.Exists(gsDirConfigCentraal & "LaboratoriumAlgemeen.ini") Then
                                lsinialgemeen = gsDirConfigCentraal & "LaboratoriumAlgemeen.ini"
                            End If
                            If System.IO.File.Exists(gsDirConfig & "LaboratoriumLogin.ini") Then
                                lsini = gsDirConfig & "LaboratoriumLogin.ini"
                            End If
                            If lsini = "" And System.IO.File.Exists(gsDirConfigCentraal & "LaboratoriumLogin.ini") Then
                                lsini = gsDirConfigCentraal & "LaboratoriumLogin.ini"
                            End If
                            If lsini <> "" Then
                                iniLaboratorium = New iniFile(lsini)
                                iniLaboratoriumAlgemeen = New iniFile(lsinialgemeen)
                                Dim lilabnr As Integer = 0
                                Dim lsLab As String
                                lsSoort = ""
                                ' Scans the sections Laboratorium1, Laboratorium2, and so on,
                                ' stopping at the first one whose Naam is empty. When
                                ' gsFlagFibrecount is "1", only a section named Fibrecount is
                                ' considered, compared case-insensitively.
                                Do
                                    lilabnr = lilabnr + 1
                                    lsLab = iniLaboratorium.GetString("Laboratorium" & lilabnr.ToString, "Naam", "")
                                    If lsLab = "" Then
                                        Exit Do
                                    End If
                                    If gsFlagFibrecount = "0" OrElse (gsFlagFibrecount = "1" And lsLab.ToLower = "Fibrecount".ToLower) Then
                                        ' A file ending in "_detect.xml" is classed as a detect
                                        ' order at the first eligible section, without matching
                                        ' the lab name, and needs no XSD paths.
                                        If lsBestand.ToLower.EndsWith("_detect.xml") = False Then
                                            If lsLab.ToLower = GetField(gs17Records(Index + 1), 10).ToLower Then
                                                ' For the section whose Naam matches field 10,
                                                ' DetectLaboratorium = "1" also marks a detect
                                                ' order. Any other value triggers the XSD and
                                                ' offer-file setup below.
                                                lsSoort = iniLaboratorium.GetString("Laboratorium" & lilabnr.ToString, "DetectLaboratorium", "")
                                                If lsSoort <> "1" Then
                                                    ' The ALXML version read from the order file picks
                                                    ' the schema name with dots turned into underscores.
                                                    ' A version "1.2" gives "ALXML-O_1_2.XSD" in the
                                                    ' XSDBestanden folder, which defaults to the central
                                                    ' config folder.
                                                    lsValue = gsRALVORIAAlgemeen.GetVersieALXMLFile(gsDirProjectAktueel & lsBestand)
                                                    Dim lsXSDMap As String = iniLaboratoriumAlgemeen.GetString("General", "XSDBestanden", gsDirConfigCentraal)
                                                    If lsXSDMap <> "" Then
                                                        If System.IO.File.Exists(ProperPath(lsXSDMap) & "ALXML-O_" & lsValue.Replace(".", "_") & ".XSD") Then
                                                            myInzienLabOpdracht.XSDOpdrachtbestandToUse = ProperPath(lsXSDMap) & "ALXML-O_" & lsValue.Replace(".", "_") & ".XSD"
                                                        Else
                                                            ' If the versioned schema is missing, or no XSD
                                                            ' folder is configured, the lab section's own
                                                            ' XSDOpdracht path is used instead.
                                                            myInzienLabOpdracht.XSDOpdrachtbestandToUse = iniLaboratorium.GetString("Laboratorium" & lilabnr.ToString, "XSDOpdracht", "")
                                                        End If
                                                    Else
                                                        myInzienLabOpdracht.XSDOpdrachtbestandToUse = iniLaboratorium.GetString("Laboratorium" & lilabnr.ToString, "XSDOpdracht", "")
                                                    End If
                                                    ' Only the file name of the offer file is kept,
                                                    ' because RemovePath strips its folder. The offer
                                                    ' XSD path is used as configured.
                                                    myInzienLabOpdracht.Aanbodbestand = gsRALVORIAAlgemeen.RemovePath(iniLaboratorium.GetString("Laboratorium" & lilabnr.ToString, "Aanbodbestand", ""))
                                                    myInzienLabOpdracht.AanbodbestandXSD = iniLaboratorium.GetString("Laboratorium" & lilabnr.ToString, "XSDAanbod", "")
                                                End If
                                                Exit Do
                                            End If
                                        Else
                                            lsSoort = "1"
                                            Exit Do
                                        End If
                                    End If
                                Loop
                                lbReader = True
                                ' Detect orders are always shown. Other orders need all three
                                ' paths, which also blocks the viewer when no lab section matched
                                ' and the fields kept their initial empty values.
                                If lsSoort = "1" Then 'detect
                                Else
                                    If myInzienLabOpdracht.XSDOpdrachtbestandToUse = "" Or myInzienLabOpdracht.Aanbodbestand = "" Or myInzienLabOpdracht.AanbodbestandXSD = "" Then
                                        lbReader = False
                                    End If
                                End If
                                If lbReader = True Then
                                    ' The dialog is shown only when PrintLabopdracht returns an
                                    ' empty string; any other return skips ShowDialog.
                                    If myInzienLabOpdracht.PrintLabopdracht("PRINT", gsDirConfigCentraal) = "" Then
                                        myInzienLabOpdracht.ShowDialog()
                                    End If
                                End If
                            Else
                                ' No LaboratoriumLogin.ini exists in either folder, so the viewer
                                ' cannot be configured.
                                Call MsgBox(TEKST(2337), vbInformation, gsSoftwareNaam)
                                myInzienLabOpdracht.Dispose()
                                Exit Sub
                            End If
                        Else
                            Exit Sub
                        End If
                        ' The viewer is disposed before the second pass, which then looks again
                        ' for a PDF.
                        myInzienLabOpdracht.Dispose()
                        lnStpFileExist = 2
                    Else
                        ' Reached when the order file is missing on the first pass, or when the
                        ' second pass still finds no PDF.
                        Call MsgBox(TEKST(2381), vbInformation, gsSoftwareNaam)
                        Exit Sub
                    End If
                Loop
            End If
        End If
    End Sub


    ''' <summary>
    ''' Shows resend and delete only for an order still in the unsent queue. The order's name is
    ''' "O_" &amp; project name &amp; "_" &amp; field 4 &amp; "_" &amp; field 5, and both its .XML
    ''' and its .OINF must exist in the central "Niet verzonden opdrachten" folder.
    ''' </summary>
    Private Sub lstAnalyseopdrachten_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAnalyseopdrachten.SelectedIndexChanged
        Dim Index As Integer = -1
        Dim lsValue As String

        Try
            Index = lstAnalyseopdrachten.SelectedIndices.Item(0)
        Catch ex As Exception
            Index = -1
        End Try
        ' "1" is the hide value, so having no selection or an out-of-range index also hides both
        ' buttons.
        lsValue = "1"
        If Index > -1 Then
            If Index + 1 <= giNr17Records Then
                lsValue = GetField(gs17Records(Index + 1), 4)
                ' For project "P1", field 4 "3" and field 5 "LabA", the files checked are
                ' O_P1_3_LabA.XML and O_P1_3_LabA.OINF.
                lsValue = "O_" & gsProjnaam & "_" & lsValue & "_" & GetField(gs17Records(Index + 1), 5)
                If System.IO.File.Exists(gsDirConfigCentraal & "Niet verzonden opdrachten\" & lsValue & ".XML") And System.IO.File.Exists(gsDirConfigCentraal & "Niet verzonden opdrachten\" & lsValue & ".OINF") Then
                    lsValue = "0"
                Else
                    lsValue = "1"
                End If
            End If
        End If

        If lsValue = "0" Then
            btnAnalyseopdrachtReSend.Visible = True
            btnAnalyseopdrachtDelete.Visible = True
        Else
            btnAnalyseopdrachtReSend.Visible = False
            btnAnalyseopdrachtDelete.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' After a Yes/No confirmation that quotes fields 2 and 6, removes the order's files and its
    ''' record, then saves the project.
    ''' </summary>
    Private Sub btnAnalyseopdrachtDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnalyseopdrachtDelete.Click
        Dim Index As Integer = -1
        Dim lsValue As String
        Dim lsLabnaam As String

        Try
            Index = lstAnalyseopdrachten.SelectedIndices.Item(0)
        Catch ex As Exception
            Index = -1
        End Try
        lsValue = "1"
        If Index > -1 Then
            If Index + 1 <= giNr17Records Then
                lsValue = GetField(gs17Records(Index + 1), 2)
                lsLabnaam = GetField(gs17Records(Index + 1), 6)
                If MsgBox(TEKST(2313) & " " & lsValue & " " & TEKST(2314) & " " & lsLabnaam & " " & TEKST(2315), vbQuestion + vbYesNo, gsSoftwareNaam) = vbYes Then
                    ' Builds the same base name that the selection handler uses, so the delete
                    ' button and the files it deletes refer to one order.
                    lsValue = "O_" & gsProjnaam & "_" & GetField(gs17Records(Index + 1), 4) & "_" & GetField(gs17Records(Index + 1), 5)
                    ' Each location has its own Try, so a failed delete is ignored and does not
                    ' stop the next one. The two PDF deletes share one Try.
                    Try
                        If System.IO.File.Exists(gsDirProjectAktueel & lsValue & ".XML") Then
                            System.IO.File.Delete(gsDirProjectAktueel & lsValue & ".XML")
                        End If
                    Catch ex As Exception

                    End Try
                    Try
                        If System.IO.File.Exists(gsDirConfigCentraal & "Niet verzonden opdrachten\" & lsValue & ".XML") Then
                            System.IO.File.Delete(gsDirConfigCentraal & "Niet verzonden opdrachten\" & lsValue & ".XML")
                        End If
                    Catch ex As Exception

                    End Try
                    Try
                        If System.IO.File.Exists(gsDirConfigCentraal & "Niet verzonden opdrachten\" & lsValue & ".OINF") Then
                            System.IO.File.Delete(gsDirConfigCentraal & "Niet verzonden opdrachten\" & lsValue & ".OINF")
                        End If
                    Catch ex As Exception

                    End Try
                    Try
                        If System.IO.File.Exists(gsDirProjectAktueel & "Analyseopdrachten\" & lsValue & ".PDF") Then
                            System.IO.File.Delete(gsDirProjectAktueel & "Analyseopdrachten\" & lsValue & ".PDF")
                        End If
                        If System.IO.File.Exists(gsDirProjectAktueel & lsValue & ".PDF") Then
                            System.IO.File.Delete(gsDirProjectAktueel & lsValue & ".PDF")
                        End If
                    Catch ex As Exception

                    End Try

                    ' Closes the gap left by the deleted record. With 4 records and row index 1
                    ' deleted, records 3 and 4 move to slots 2 and 3, slot 4 is cleared, the count
                    ' becomes 3 and ReDim trims the array. Deleting the last record skips the
                    ' shift.
                    If Index + 1 < giNr17Records Then
                        For i As Integer = Index + 1 To giNr17Records - 1
                            gs17Records(i) = gs17Records(i + 1)
                        Next
                    End If
                    gs17Records(giNr17Records) = ""
                    giNr17Records = giNr17Records - 1
                    ReDim Preserve gs17Records(giNr17Records)
                    ' The list is refilled from the shortened array before saving. The buttons are
                    ' hidden because the old selection no longer exists.
                    Call FillAnalyseOpdrachten("")
                    btnAnalyseopdrachtDelete.Visible = False
                    btnAnalyseopdrachtReSend.Visible = False
                    Call SaveProjectgegevens()
                    ' Persistence goes either to the cloud database or to the ASB file. A failed
                    ' SchrijfASB sets lbDataGewijzigd so the form still treats the data as
                    ' unsaved.
                    If gbrapportagesFromCloud Then
                        Call mod_VelsaviaProjectenDB.SaveASBToDB(Me)
                        Call mod_VelsaviaProjectenDB.SaveNewProjecttoCloud()
                    Else
                        If SchrijfASB(gsASBFilenaam, "OPSLAANDOORGAAN", "") = False Then
                            lbDataGewijzigd = True
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resends the selected order through OpnieuwVerzendenLabopdracht. Only an "OK" result sets
    ''' field 11 to "1", replaces the status in field 3, refreshes, hides the buttons and saves,
    ''' using the same persistence path as delete.
    ''' </summary>
    Private Sub btnAnalyseopdrachtReSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnalyseopdrachtReSend.Click
        Dim Index As Integer = -1
        Dim lsResult As String

        Try
            Index = lstAnalyseopdrachten.SelectedIndices.Item(0)
        Catch ex As Exception
            Index = -1
        End Try
        If Index > -1 Then
            If Index + 1 <= giNr17Records Then
                lsResult = OpnieuwVerzendenLabopdracht(gs17Records(Index + 1), gsProjnaam)
                If lsResult = "OK" Then
                    SetField(gs17Records(Index + 1), 11, "1")
                    SetField(gs17Records(Index + 1), 3, TEKST(2307))
                    Call FillAnalyseOpdrachten("")
                    btnAnalyseopdrachtDelete.Visible = False
                    btnAnalyseopdrachtReSend.Visible = False
                    Call SaveProjectgegevens()
                    If gbrapportagesFromCloud Then
                        Call mod_VelsaviaProjectenDB.SaveASBToDB(Me)
                        Call mod_VelsaviaProjectenDB.SaveNewProjecttoCloud()
                    Else
                        If SchrijfASB(gsASBFilenaam, "OPSLAANDOORGAAN", "") = False Then
                            lbDataGewijzigd = True
                        End If
                    End If
                End If
                ' Focus returns to the list whether or not the resend succeeded.
                lstAnalyseopdrachten.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Collects distinct sample codes for the reference-sample choice and, where the list is
    ''' rebuilt, clears existing references that are no longer in it. VIASCHERM fills the passed
    ''' combo box. The other modes fill the shared items of the grid's Referentiemonster column.
    ''' </summary>
    Public Sub FillDGVBronMonstersReferentieMonsterCombobox(ByVal lsExtra As String, ByVal liRowIndex As Integer, ByVal lsValueTypeVeld As String, Optional ByRef lcComboLijst As ComboBox = Nothing)
        Dim lsViaForm, lsViaMonster, lsValueReferentie, lsMonstertype As String

        'Mogelijkheden:
        '1. Het invullen van gegevens bronmonster
        '                    Index Code Type Referentie
        '      Cell =         x,0    x,1  x,2    x,3
        '      lsExtra        "VIASCHERM"
        '      liRowIndex     Index
        '      lsValueTypeVeld  Alleen gevuld bij liRowIndex
        '      lcComboLijst     ByRef value en waarde is leeg

        '2. Het monsterpakket voorbereiden
        '                    Index Code Type Referentie
        '      Cell =         x,0    x,1  x,2    x,3
        '      lsExtra        ""
        '      liRowIndex     -1
        '      lsValueTypeVeld  ""
        '      lcComboLijst     ByRef value en waarde is leeg

        '3. Het inmeten van een monster via DGV vanuit pakket
        '                    Index Code Type Referentie
        '      Cell =         x,0    x,1  x,2    x,3
        '      lsExtra        "EDIT" (niet VIASCHERM)
        '      liRowIndex     Index
        '      lsValueTypeVeld  ""
        '      lcComboLijst     Nothing

        '4. Het monsterpakket inmeten via Mobiele telefoon
        '                    Index Code Type Referentie
        '      Cell =         x,0    x,1  x,2    x,3
        '      lsExtra        "EDIT" (niet VIASCHERM)
        '      liRowIndex     Index
        '      lsValueTypeVeld        ""
        '      lcComboLijst           Nothing

        If lsExtra = "VIASCHERM" Then

            ' Snapshot of the current reference values, taken before the choices change. Slot 0 is
            ' unused, so slot i belongs to grid row i - 1.
            Dim aMonsterReferenties(0) As String
            Dim liArr As Integer = 0
            If dgvBronMonsters.Rows.Count > 0 Then
                For i As Integer = 0 To dgvBronMonsters.Rows.Count - 1
                    liArr += 1
                    ReDim Preserve aMonsterReferenties(liArr)
                    aMonsterReferenties(liArr) = ""
                    If Not IsNothing(dgvBronMonsters.Rows(i).Cells(ReferentieMonster.Index).Value) Then
                        aMonsterReferenties(liArr) = dgvBronMonsters.Rows(i).Cells(ReferentieMonster.Index).Value.ToString
                    End If
                Next
            End If

            ' lsViaForm is a pipe-delimited list used for case-insensitive de-duplication. After
            ' adding "A" and "b" it reads "|A|b|", and a later "B" is found as "|b|" and skipped.
            lsViaForm = "|"
            If dgvBronMonsters.Rows.Count > 0 Then
                For i As Integer = 0 To dgvBronMonsters.Rows.Count - 1
                    lsViaMonster = ""
                    lsMonstertype = ""
                    ' A cell with no value makes ToString throw. Resume Next skips that
                    ' assignment, so the variable keeps its empty default and the row is not
                    ' offered.
                    On Error Resume Next
                    lsViaMonster = dgvBronMonsters.Rows(i).Cells(Monstercode.Index).Value.ToString
                    ' For the row being edited, the type passed in lsValueTypeVeld replaces the
                    ' grid cell's value when deciding whether the row is a visual sample.
                    If i = liRowIndex And lsValueTypeVeld <> "" Then
                        lsMonstertype = lsValueTypeVeld
                    Else
                        lsMonstertype = dgvBronMonsters.Rows(i).Cells(Monstertype.Index).Value.ToString
                    End If
                    ' Rows typed "visueel monster" never appear as a reference choice.
                    If lsMonstertype.ToLower = "visueel monster" Then
                        lsViaMonster = ""
                    End If
                    On Error GoTo 0
                    If lsViaMonster <> "" Then
                        If lsViaForm.ToLower.IndexOf("|" & lsViaMonster.ToLower & "|") < 0 Then
                            If Not IsNothing(lcComboLijst) Then
                                lcComboLijst.Items.Add(lsViaMonster)
                            End If
                            lsViaForm = lsViaForm & lsViaMonster & "|"
                        End If
                    End If
                Next
            End If
            If giNr14Records > 0 Then
                For i As Integer = 1 To giNr14Records
                    ' Records whose line starts with "14|" plus the current source index are
                    ' skipped, so only samples of other sources are added from gs14Records.
                    ' Records whose field 3 is "5" are excluded as well.
                    If gs14Records(i).ToLower.StartsWith("14|" & lblBronIndexAlgemeen.Text.ToLower & "|") = False Then
                        lsViaMonster = GetField(gs14Records(i), 4)
                        lsMonstertype = GetField(gs14Records(i), 3)
                        If lsMonstertype.ToLower <> "5" Then
                            If lsViaForm.ToLower.IndexOf("|" & lsViaMonster.ToLower & "|") < 0 Then
                                If Not IsNothing(lcComboLijst) Then
                                    lcComboLijst.Items.Add(lsViaMonster)
                                End If
                                lsViaForm = lsViaForm & lsViaMonster & "|"
                            End If
                        End If
                    End If
                Next
            End If

            ' Each non-empty reference from the snapshot is kept if it is still a choice and
            ' blanked otherwise. Empty references are left untouched.
            If liArr > 0 Then
                For i As Integer = 1 To liArr
                    lsValueReferentie = aMonsterReferenties(i)
                    If lsValueReferentie <> "" Then
                        If lsViaForm.ToLower.IndexOf("|" & lsValueReferentie.ToLower & "|") > -1 Then
                            dgvBronMonsters.Rows(i - 1).Cells(ReferentieMonster.Index).Value = lsValueReferentie
                        Else
                            dgvBronMonsters.Rows(i - 1).Cells(ReferentieMonster.Index).Value = ""
                        End If
                    End If
                Next
            End If

        Else

            ' The column-based modes run only when gsMonsterinvoerMethode is "0"; otherwise the
            ' method does nothing.
            If gsMonsterinvoerMethode <> "0" Then
                Exit Sub
            End If

            Dim Column As New DataGridViewComboBoxColumn
            ' The new column is discarded at once; Column now refers to the grid's own
            ' Referentiemonster column. Its Items collection is shared by all cells of that
            ' column, so changes to ItemsCB affect every row.
            Column = DirectCast(dgvBronMonsters.Columns("Referentiemonster"), DataGridViewComboBoxColumn)

            Dim ItemsCB As DataGridViewComboBoxCell.ObjectCollection
            ItemsCB = Column.Items


            ' EDIT follows the same steps as VIASCHERM, but it writes into the column items and
            ' does not filter gs14Records by the current source index.
            If lsExtra = "EDIT" Then 'Hier de combobox vullen en bestaande waarden opnieuw in combobox plaatsen

                Dim aMonsterReferenties(0) As String
                Dim liArr As Integer = 0
                If dgvBronMonsters.Rows.Count > 0 Then
                    For i As Integer = 0 To dgvBronMonsters.Rows.Count - 1
                        liArr += 1
                        ReDim Preserve aMonsterReferenties(liArr)
                        aMonsterReferenties(liArr) = ""
                        If Not IsNothing(dgvBronMonsters.Rows(i).Cells(ReferentieMonster.Index).Value) Then
                            aMonsterReferenties(liArr) = dgvBronMonsters.Rows(i).Cells(ReferentieMonster.Index).Value.ToString
                        End If
                    Next
                End If

                ' The items are cleared only after the references are captured in the snapshot.
                ItemsCB.Clear()
                lsViaForm = "|"
                If dgvBronMonsters.Rows.Count > 0 Then
                    For i As Integer = 0 To dgvBronMonsters.Rows.Count - 1
                        lsViaMonster = ""
                        lsMonstertype = ""
                        On Error Resume Next
                        lsViaMonster = dgvBronMonsters.Rows(i).Cells(Monstercode.Index).Value.ToString
                        If i = liRowIndex And lsValueTypeVeld <> "" Then
                            lsMonstertype = lsValueTypeVeld
                        Else
                            lsMonstertype = dgvBronMonsters.Rows(i).Cells(Monstertype.Index).Value.ToString
                        End If
                        If lsMonstertype.ToLower = "visueel monster" Then
                            lsViaMonster = ""
                        End If
                        On Error GoTo 0
                        If lsViaMonster <> "" Then
                            If lsViaForm.ToLower.IndexOf("|" & lsViaMonster.ToLower & "|") < 0 Then
                                ItemsCB.Add(lsViaMonster)
                                lsViaForm = lsViaForm & lsViaMonster & "|"
                            End If
                        End If
                    Next
                End If
                If giNr14Records > 0 Then
                    For i As Integer = 1 To giNr14Records
                        lsViaMonster = GetField(gs14Records(i), 4)
                        lsMonstertype = GetField(gs14Records(i), 3)
                        If lsMonstertype.ToLower <> "5" Then
                            If lsViaForm.ToLower.IndexOf("|" & lsViaMonster.ToLower & "|") < 0 Then
                                ItemsCB.Add(lsViaMonster)
                                lsViaForm = lsViaForm & lsViaMonster & "|"
                            End If
                        End If
                    Next
                End If

                If liArr > 0 Then
                    For i As Integer = 1 To liArr
                        lsValueReferentie = aMonsterReferenties(i)
                        If lsValueReferentie <> "" Then
                            If lsViaForm.ToLower.IndexOf("|" & lsValueReferentie.ToLower & "|") > -1 Then
                                dgvBronMonsters.Rows(i - 1).Cells(ReferentieMonster.Index).Value = lsValueReferentie
                            Else
                                dgvBronMonsters.Rows(i - 1).Cells(ReferentieMonster.Index).Value = ""
                            End If
                        End If
                    Next
                End If

            Else 'Hier alleen de combobox vullen zonder values
                ' Without EDIT, only gs14Records supply the items. Grid rows are neither read nor
                ' corrected.
                ItemsCB.Clear()
                lsViaForm = "|"
                If giNr14Records > 0 Then
                    For i As Integer = 1 To giNr14Records
                        lsViaMonster = GetField(gs14Records(i), 4)
                        lsMonstertype = GetField(gs14Records(i), 3)
                        If lsMonstertype.ToLower <> "5" Then
                            If lsViaForm.ToLower.IndexOf("|" & lsViaMonster.ToLower & "|") < 0 Then
                                ItemsCB.Add(lsViaMonster)
                                lsViaForm = lsViaForm & lsViaMonster & "|"
                            End If
                        End If
                    Next
                End If
            End If

            ' Clears only the local reference; the column keeps the items that were added.
            ItemsCB = Nothing
        End If


    End Sub

End Class

' Wires the inspection form's controls to shared record arrays: twelve building-part combo boxes,
' a complex-address grid with its context menu, and two mirrored combo boxes. The data sits in
' global 1-based record arrays (3, 5, 6 and 10 records), each with its own count. Handlers add to
' these arrays, compact them, or pass them with their counts to the RALVORIA asbestos library for
' address editing. After a change the grid is rebuilt through ComplexAddressesLoadFrom3RecordSub.
' The context menu reads a "row|column" string from its Tag. Opening checks that string and the
' delete handler uses it.
Imports System.IO
Imports RALVORIA.Asbestos

Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The Yes and No buttons come in pairs, numbered 1 to 12. The branch is chosen by the sender's
    ''' Name alone. Yes enables the combo box with the same number and No disables it. Name is read
    ''' late-bound on an Object, so this needs late binding to be allowed.
    ''' </summary>
    Private Sub optBouwdeel_CheckedChanged(sender As Object, e As EventArgs) Handles optECBouwdeelNo1.CheckedChanged, optECBouwdeelYes1.CheckedChanged, optECBouwdeelNo2.CheckedChanged, optECBouwdeelYes2.CheckedChanged, optECBouwdeelNo12.CheckedChanged, optECBouwdeelYes12.CheckedChanged, optECBouwdeelNo11.CheckedChanged, optECBouwdeelYes11.CheckedChanged, optECBouwdeelNo10.CheckedChanged, optECBouwdeelYes10.CheckedChanged, optECBouwdeelNo9.CheckedChanged, optECBouwdeelYes9.CheckedChanged, optECBouwdeelNo8.CheckedChanged, optECBouwdeelYes8.CheckedChanged, optECBouwdeelNo7.CheckedChanged, optECBouwdeelYes7.CheckedChanged, optECBouwdeelNo6.CheckedChanged, optECBouwdeelYes6.CheckedChanged, optECBouwdeelNo4.CheckedChanged, optECBouwdeelYes4.CheckedChanged, optECBouwdeelNo5.CheckedChanged, optECBouwdeelYes5.CheckedChanged, optECBouwdeelNo3.CheckedChanged, optECBouwdeelYes3.CheckedChanged
        If sender.name = "optECBouwdeelYes1" Then
            cmbECBouwdeel1.Enabled = True
        ElseIf sender.name = "optECBouwdeelNo1" Then
            cmbECBouwdeel1.Enabled = False
        ElseIf sender.name = "optECBouwdeelYes2" Then
            cmbECBouwdeel2.Enabled = True
        ElseIf sender.name = "optECBouwdeelNo2" Then
            cmbECBouwdeel2.Enabled = False
        ElseIf sender.name = "optECBouwdeelYes3" Then
            cmbECBouwdeel3.Enabled = True
        ElseIf sender.name = "optECBouwdeelNo3" Then
            cmbECBouwdeel3.Enabled = False
        ElseIf sender.name = "optECBouwdeelYes4" Then
            cmbECBouwdeel4.Enabled = True
        ElseIf sender.name = "optECBouwdeelNo4" Then
            cmbECBouwdeel4.Enabled = False
        ElseIf sender.name = "optECBouwdeelYes5" Then
            cmbECBouwdeel5.Enabled = True
        ElseIf sender.name = "optECBouwdeelNo5" Then
            cmbECBouwdeel5.Enabled = False
        ElseIf sender.name = "optECBouwdeelYes6" Then
            cmbECBouwdeel6.Enabled = True
        ElseIf sender.name = "optECBouwdeelNo6" Then
            cmbECBouwdeel6.Enabled = False
        ElseIf sender.name = "optECBouwdeelYes7" Then
            cmbECBouwdeel7.Enabled = True
        ElseIf sender.name = "optECBouwdeelNo7" Then
            cmbECBouwdeel7.Enabled = False
        ElseIf sender.name = "optECBouwdeelYes8" Then
            cmbECBouwdeel8.Enabled = True
        ElseIf sender.name = "optECBouwdeelNo8" Then
            cmbECBouwdeel8.Enabled = False
        ElseIf sender.name = "optECBouwdeelYes9" Then
            cmbECBouwdeel9.Enabled = True
        ElseIf sender.name = "optECBouwdeelNo9" Then
            cmbECBouwdeel9.Enabled = False
        ElseIf sender.name = "optECBouwdeelYes10" Then
            cmbECBouwdeel10.Enabled = True
        ElseIf sender.name = "optECBouwdeelNo10" Then
            cmbECBouwdeel10.Enabled = False
        ElseIf sender.name = "optECBouwdeelYes11" Then
            cmbECBouwdeel11.Enabled = True
        ElseIf sender.name = "optECBouwdeelNo11" Then
            cmbECBouwdeel11.Enabled = False
        ElseIf sender.name = "optECBouwdeelYes12" Then
            cmbECBouwdeel12.Enabled = True
        ElseIf sender.name = "optECBouwdeelNo12" Then
            cmbECBouwdeel12.Enabled = False
        End If
        ' Runs after every event in the list, including one from a button whose name matched no
        ' branch.
        SetControlsBronChange(True, 1)
    End Sub

    Private Sub cmbBronUitvoerendInspecteur_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Marking every key press as handled throws away typed characters. The combo text can then
    ''' only change by picking from the list.
    ''' </summary>
    Private Sub cmbECBouwdeel_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbECBouwdeel1.KeyPress, cmbECBouwdeel2.KeyPress, cmbECBouwdeel12.KeyPress, cmbECBouwdeel11.KeyPress, cmbECBouwdeel10.KeyPress, cmbECBouwdeel9.KeyPress, cmbECBouwdeel8.KeyPress, cmbECBouwdeel7.KeyPress, cmbECBouwdeel6.KeyPress, cmbECBouwdeel4.KeyPress, cmbECBouwdeel5.KeyPress, cmbECBouwdeel3.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Every building-part selection ends in the same change notification as the radio buttons use.
    ''' </summary>
    Private Sub cmbECBouwdeel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbECBouwdeel1.SelectedIndexChanged, cmbECBouwdeel2.SelectedIndexChanged, cmbECBouwdeel12.SelectedIndexChanged, cmbECBouwdeel11.SelectedIndexChanged, cmbECBouwdeel10.SelectedIndexChanged, cmbECBouwdeel9.SelectedIndexChanged, cmbECBouwdeel8.SelectedIndexChanged, cmbECBouwdeel7.SelectedIndexChanged, cmbECBouwdeel6.SelectedIndexChanged, cmbECBouwdeel4.SelectedIndexChanged, cmbECBouwdeel5.SelectedIndexChanged, cmbECBouwdeel3.SelectedIndexChanged
        SetControlsBronChange(True, 1)
    End Sub

    Private Sub btnComplexAddressesEdit_Click(sender As Object, e As EventArgs) Handles btnComplexAddressesEdit.Click
        ' The value stays -1 when nothing is selected. Otherwise the ListBox index starts at 0 and
        ' gets 1 added to match the 1-based record numbering, so the first entry becomes 1.
        Dim RowIndex As Integer = -1
        If lstComplexAddresses.SelectedIndex > -1 Then
            RowIndex = lstComplexAddresses.SelectedIndex + 1
        End If
        EditComplexAddresses("BUTTON", RowIndex)
    End Sub


    ''' <summary>
    ''' Copies the form's settings, fonts and project state onto the shared asbestos library object
    ''' and calls its address editor with all record arrays and counts. It then rebuilds the grid if
    ''' needed, shows the form again, restarts the photo-folder timer and refreshes the project
    ''' controls. The grid and the list both enter here with a 1-based row number.
    ''' </summary>
    Public Sub EditComplexAddresses(Mode As String, liIndexComplexAddresses As Integer)
        Dim lsStartTimerUitwisselmapFotosModus As String

        Opstarten.gsRALVORIAAsbestos.Icon = Me.Icon
        Opstarten.gsRALVORIAAsbestos.DirProject = gsDirProjectAktueel
        Opstarten.gsRALVORIAAsbestos.DirUitwisselmapFotos = Opstarten.gsDirUitwisselmapFotos
        Opstarten.gsRALVORIAAsbestos.ButtonFotosNietTonen = Opstarten.gsButtonFotosNietTonen
        Opstarten.gsRALVORIAAsbestos.ModusVoorbereiding = gbModusVoorbereiding
        Opstarten.gsRALVORIAAsbestos.SetAlternativeFontInventarisatie = ShowHide.gbSetAlternativeFontInventarisatie
        Opstarten.gsRALVORIAAsbestos.FontInventarisatieTreeview = ShowHide.gfFontInventarisatieTreeview
        Opstarten.gsRALVORIAAsbestos.FontInventarisatie = ShowHide.gfFontInventarisatie
        Opstarten.gsRALVORIAAsbestos.FontInventarisatieCheckboxesOptions = ShowHide.gfFontInventarisatieCheckboxesOptions
        Opstarten.gsRALVORIAAsbestos.RALVORIAAlgemeen = Opstarten.gsRALVORIAAlgemeen 'nodig vanwege de display-tekst en veld .DisplayTextWithOrWithoutCode

        'Inifiles die referenties kunnen bevatten na terugkomst
        Dim lsRALVORIAIniFile As RALVORIA.General.iniFile
        ' New iniFile wrappers are made from the file names of the program's open ini files. The
        ' library gets its own objects rather than the form's.
        lsRALVORIAIniFile = New RALVORIA.General.iniFile(Opstarten.IniFileVelsaviaIni.FileName)
        Opstarten.gsRALVORIAAsbestos.IniFileVelsavia = lsRALVORIAIniFile
        lsRALVORIAIniFile = New RALVORIA.General.iniFile(Opstarten.IniFileShowHide.FileName)
        Opstarten.gsRALVORIAAsbestos.IniFileShowHide = lsRALVORIAIniFile

        'Gegevens die bewerkt kunnen zijn na terugkomst
        Opstarten.gsRALVORIAAsbestos.FlagMarker = gsFlagMarker
        Opstarten.gsRALVORIAAsbestos.ProjectNaam = gsProjnaam

        'timertje stoppen, nadat het is gestopt, opnieuw starten
        lsStartTimerUitwisselmapFotosModus = gsStartTimerUitwisselmapFotosModus
        StopTimerFotoMapUitlezen()
        Dim lsEditComplexAddresses_ErrorStructure As RALVORIA_Asbestos_Functions.EditComplexAddresses_ErrorStructure
        ' Starts False and is passed into the library call. Only its value after the call decides
        ' whether the address grid is rebuilt.
        Dim lbFromEditComplexAddressesSectionB As Boolean = False
        lsEditComplexAddresses_ErrorStructure = Opstarten.gsRALVORIAAsbestos.EditComplexAddresses(Opstarten.giNr3Records, Opstarten.gs3Records, Opstarten.giNr5Records, Opstarten.gs5Records, Opstarten.giNr6Records, Opstarten.gs6Records, Opstarten.giNr10Records, Opstarten.gs10Records, liIndexComplexAddresses, gbCameraAvailable, lbFromEditComplexAddressesSectionB, gsFlagPostcodeNLAPI, gsRALVORIAPostcodeNLFunctions, gsRALVORIAGeneral.StartUpPositionFormGetIndex(Me))
        ' A non-zero Code counts as an error. The form is shown again but the grid is not
        ' reloaded. Both branches end in Me.Show.
        If lsEditComplexAddresses_ErrorStructure.Code <> 0 Then
            Me.Show()
        Else
            If lbFromEditComplexAddressesSectionB Then
                ComplexAddressesLoadFrom3RecordSub("", -1)
            End If
            Me.Show()
        End If
        'timertje starten
        If lsStartTimerUitwisselmapFotosModus <> "" Then StartTimerFotoMapUitlezen(lsStartTimerUitwisselmapFotosModus)

        ' Runs whether the edit succeeded or failed.
        SetControlsProjectChange(True, 0)
    End Sub

    Private Sub dgvComplexInventory_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvComplexInventory.CellPainting
    End Sub

    Private Sub dgvComplexInventory_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvComplexInventory.CellContentClick
        ' A click on the header row gives RowIndex -1, so neither branch runs.
        Dim liRijnummer As Integer = e.RowIndex
        Dim liKolomIndex As Integer = e.ColumnIndex
        ' Column 0 holds the address, so a click there edits that address. The grid row is
        ' 0-based, so grid row 2 becomes address record 3.
        If liRijnummer > -1 And liKolomIndex = 0 Then
            'bewerken adres :
            EditComplexAddresses("GRID", liRijnummer + 1)
        ElseIf liRijnummer > -1 And liKolomIndex > 0 Then
            ' Field 1 of column 0's cell Tag holds the 3-record number. The variable is a String,
            ' but VB converts it when it is used as an array index.
            Dim liRecordnummer3 As String = gsRALVORIAGeneral.GetField(Me.dgvComplexInventory.Rows(liRijnummer).Cells(0).Tag, 1)

            'Informative: the tree nodes accord usually to Values, FLDS and FLDS_AS_X but for the cell contents the Summary_values_* and the projectmaterialen_* will be showed
            Dim lsBronVeld_Short As String = gsRALVORIAGeneral.GetField(Me.dgvComplexInventory.Columns(liKolomIndex).Tag, 1)
            'Note: gsFldsTreeviewIndex in te vullen via het inladen van de velden tijdens Projectopstarten
            Dim lsBronCode As String = gsRALVORIAGeneral.GetField(Me.dgvComplexInventory.Columns(liKolomIndex).Tag, 2)
            Dim lsSection As String
            Dim lstnNodes() As TreeNode

            ' A basis source is only created when both settings are "1" and the clicked cell is
            ' Nothing or empty. Any other click on a source cell jumps to that source in the
            ' project tree.
            If gbComplexBasisBronnen = "1" AndAlso gsRALVORIAAlgemeen.ComplexBasisbronToewijzenBijEersteKlik = "1" AndAlso (IsNothing(dgvComplexInventory.Rows(liRijnummer).Cells(liKolomIndex).Value) OrElse dgvComplexInventory.Rows(liRijnummer).Cells(liKolomIndex).Value = "") Then

                'Basisbron verwerken
                Dim lsRecord5 As String = "5|" & FLDS(lsBronVeld_Short)
                Dim li5RecordnummerNieuwNodeTagHex As Integer = -1
                Dim lbRecord5NormaliterComplexbronFoto As Boolean = True
                Dim lsBronCategorie_Short As String = gsRALVORIAGeneral.GetField(gs3Records(liRecordnummer3), 13)
                Dim lsFLDS_Category As String = gsRALVORIAGeneral.GetField(FLDS(lsBronVeld_Short), 37)

                ' Appending grows the count first, then the array. If the count was 4, the array
                ' becomes indexes 0 to 5 and the new record goes at 5. The stored number 5 is then
                ' passed to the grid rebuild.
                giNr5Records += 1
                ReDim Preserve gs5Records(giNr5Records)
                gs5Records(giNr5Records) = lsRecord5
                li5RecordnummerNieuwNodeTagHex = giNr5Records
                gsRALVORIAGeneral.SetField(gs5Records(giNr5Records), 2, lsBronCategorie_Short)
                gsRALVORIAGeneral.SetField(gs5Records(giNr5Records), 3, lsFLDS_Category)

                If gsRALVORIAAlgemeen.ComplexBasisbronToewijzenBijEersteKlikOokFoto = "1" Then
                    If giNr10Records > 0 Then
                        Dim liRecordnummer10 As Integer
                        'Plaats beste foto voor deze basisbron
                        For liRecordnummer10 = 1 To giNr10Records
                            If gs10Records(liRecordnummer10).StartsWith("10|" & lsBronVeld_Short & "|") Then
                                If gsRALVORIAGeneral.GetField(gs10Records(liRecordnummer10), 10) = "" Then
                                    'gaat om een foto zonder bron
                                    lsRecord5 = gs10Records(liRecordnummer10)
                                    Dim lsBestandsnaamOud As String = gsRALVORIAGeneral.GetField(lsRecord5, 3) '= "FOTO_001.JPG" / 12345_FOTO_001.JPG
                                    If File.Exists(Opstarten.gsDirProjectAktueel & lsBestandsnaamOud) Then
                                        'foto bestaat inderdaad
                                        Dim lsExtension2 As String = lsBestandsnaamOud.Substring(lsBestandsnaamOud.LastIndexOf("."))
                                        Dim lsBestandsnaamNieuw As String = lsBestandsnaamOud.Substring(0, lsBestandsnaamOud.LastIndexOf("."))
                                        Dim liIndex As Integer = 0
                                        While True
                                            liIndex += 1
                                            If Not File.Exists(Opstarten.gsDirProjectAktueel & lsBestandsnaamNieuw & "_" & liIndex.ToString & lsExtension2) Then
                                                lsBestandsnaamNieuw &= "_" & liIndex.ToString
                                                Exit While
                                            End If
                                        End While
                                        ' The old name loses its extension so the same base can
                                        ' also build the side file paths with .GDT and .JHT.
                                        lsBestandsnaamOud = lsBestandsnaamOud.Substring(0, lsBestandsnaamOud.LastIndexOf("."))

                                        ' Any exception is swallowed. If the image copy fails, no
                                        ' 10 record is added. If a side-file copy fails, the new
                                        ' record is already in the array.
                                        Try
                                            File.Copy(gsDirProjectAktueel & lsBestandsnaamOud & lsExtension2, Opstarten.gsDirProjectAktueel & lsBestandsnaamNieuw & lsExtension2, True)
                                            ' Field 3 takes the new file name and field 10 takes
                                            ' the strategy category. The photo then no longer
                                            ' counts as having no source.
                                            gsRALVORIAGeneral.SetField(lsRecord5, 3, lsBestandsnaamNieuw & lsExtension2)
                                            gsRALVORIAGeneral.SetField(lsRecord5, 10, lsBronCategorie_Short)

                                            giNr10Records += 1
                                            ReDim Preserve gs10Records(giNr10Records)
                                            gs10Records(giNr10Records) = lsRecord5
                                            lsExtension2 = ".GDT"
                                            If File.Exists(gsDirProjectAktueel & lsBestandsnaamOud & lsExtension2) Then
                                                File.Copy(gsDirProjectAktueel & lsBestandsnaamOud & lsExtension2, gsDirProjectAktueel & lsBestandsnaamNieuw & lsExtension2, True)
                                            End If
                                            lsExtension2 = ".JHT"
                                            If File.Exists(gsDirProjectAktueel & lsBestandsnaamOud & lsExtension2) Then
                                                File.Copy(gsDirProjectAktueel & lsBestandsnaamOud & lsExtension2, gsDirProjectAktueel & lsBestandsnaamNieuw & lsExtension2, True)
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    End If
                                End If
                            End If
                        Next liRecordnummer10
                    End If
                End If

                ' This is always true here, because the record number was set when the 5 record
                ' was appended. The last-row and last-column globals are set only for the duration
                ' of the rebuild, then reset to -1.
                If li5RecordnummerNieuwNodeTagHex > -1 Then
                    'Order de cell/complexbronnen-array
                    giComplexMatrixLastRow = liRijnummer
                    giComplexMatrixLastColumn = liKolomIndex
                    ComplexAddressesLoadFrom3RecordSub("CHECKBUTTONS", li5RecordnummerNieuwNodeTagHex)

                    giComplexMatrixLastRow = -1
                    giComplexMatrixLastColumn = -1
                End If
            Else
                'het terugspringen naar de bronnenboom
                gsShowBronForAddress = liRecordnummer3
                gsShowBronForAddressSet = "0"
                giComplexMatrixLastRow = -1
                giComplexMatrixLastColumn = liKolomIndex
                giComplexMatrixLastRow = liRijnummer

                ' The node key is "N2R", then the tree index of the source code, then "B", then
                ' the tree index of the short field. Find searches all levels. If no node matches,
                ' nothing is selected.
                lsSection = "N2R" & gsFldsTreeviewIndex(lsBronCode) & "B" & gsFldsTreeviewIndex(lsBronVeld_Short)
                lstnNodes = Me.treeProject.Nodes.Find(lsSection, True)
                If lstnNodes.Length > 0 Then
                    lstnNodes(0).EnsureVisible()
                    Me.treeProject.SelectedNode = lstnNodes(0)
                End If
            End If
        End If
    End Sub


    Private Sub cmbTechVerantwoordelijke_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTechVerantwoordelijke.SelectedIndexChanged, cmbTechVerantwoordelijke1.SelectedIndexChanged
        ' The flag guards against re-entry. Setting Text on the other combo can raise its own
        ' SelectedIndexChanged, and without the flag the two handlers would keep calling each
        ' other.
        If gbNietReageren Then Exit Sub
        gbNietReageren = True
        ' The name comparison ignores case. Any sender other than cmbTechVerantwoordelijke1 copies
        ' from the main combo into combo 1.
        If sender.name.ToString.ToLower = "cmbTechVerantwoordelijke1".ToLower Then
            cmbTechVerantwoordelijke.Text = cmbTechVerantwoordelijke1.Text
        Else
            cmbTechVerantwoordelijke1.Text = cmbTechVerantwoordelijke.Text
        End If
        gbNietReageren = False
    End Sub


    Private Sub lstComplexAddresses_DoubleClick(sender As Object, e As EventArgs) Handles lstComplexAddresses.DoubleClick
        ' A double-click reuses the edit button's logic, so the selected list index is turned into
        ' a 1-based record number the same way.
        btnComplexAddressesEdit_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Sets Enabled only on the direct child controls of the five source tab pages. Controls inside
    ''' a container follow that container's Enabled state. The late-bound .enabled call needs late
    ''' binding to be allowed.
    ''' </summary>
    Public Sub SetControlsOfBronTabs(ByVal TrueFalse As Boolean)
        Dim lobjControl As Object
        For Each lobjControl In tabpageBronAlgemeen.Controls
            lobjControl.enabled = TrueFalse
        Next
        For Each lobjControl In tabpageBronInspecteerbaarheid.Controls
            lobjControl.enabled = TrueFalse
        Next
        For Each lobjControl In tabpageBronKenmerken.Controls
            lobjControl.enabled = TrueFalse
        Next
        For Each lobjControl In tabpageBronAdvies.Controls
            lobjControl.enabled = TrueFalse
        Next
        For Each lobjControl In tabpageBronMonsters.Controls
            lobjControl.enabled = TrueFalse
        Next
    End Sub

    Private Sub ctxmenuDeleteBronOfAddress_Click(sender As Object, e As EventArgs) Handles ctxmenuDeleteBronOfAddress.Click
        ' The Tag holds "row|column". A missing or non-numeric field throws in the Integer
        ' conversion, and the Catch keeps -1, which makes the handler stop.
        Dim lsArray As String = ctxComplexBronnen.Tag
        Dim liRijNummer As Integer = -1
        Dim liKolomIndex As Integer = -1

        Try
            liRijNummer = gsRALVORIAGeneral.GetField(lsArray, 1)
            liKolomIndex = gsRALVORIAGeneral.GetField(lsArray, 2)
        Catch ex As Exception
        End Try
        If liRijNummer = -1 Or liKolomIndex = -1 Then Exit Sub

        Dim liRecordnummer3 As String = gsRALVORIAGeneral.GetField(Me.dgvComplexInventory.Rows(liRijNummer).Cells(0).Tag, 1)
        Dim lsBronVeld_Short As String = gsRALVORIAGeneral.GetField(Me.dgvComplexInventory.Columns(liKolomIndex).Tag, 1)

        ' The question text is string 3890. Answering No ends the handler without changing
        ' anything.
        If MsgBox(gsRALVORIAGeneral.SetText(3890, TEKSTEN(3890), gsShowTranslationNumbers), MsgBoxStyle.YesNo + MsgBoxStyle.Question, gsSoftwareNaam) = MsgBoxResult.No Then Exit Sub

        Dim lbGevonden As Boolean = False
        Dim liAantalNieuwArrayShuffeling As Integer = 0
        ' These two values are the same ones the grid click writes into fields 2 and 3 of a new 5
        ' record. Records built that way match the prefix "5|strategy|id|" below.
        Dim lsRecordOnderzoekStategie As String = gsRALVORIAGeneral.GetField(gs3Records(liRecordnummer3), 13)
        Dim lsBronId As String = gsRALVORIAGeneral.GetField(FLDS(lsBronVeld_Short), 37)
        Dim liRecordnummer6 As Integer
        Dim lsNewArrayRecords56() As String

        ' Every 5 record that does not match is copied into a temporary 1-based array. Example:
        ' with 5 records of which 2 match, 3 are kept at indexes 1 to 3 and the count becomes 3.
        If giNr5Records > 0 Then
            For liRecordnummer6 = 1 To giNr5Records
                If Not gs5Records(liRecordnummer6).StartsWith("5|" & lsRecordOnderzoekStategie & "|" & lsBronId & "|") Then
                    liAantalNieuwArrayShuffeling += 1
                    ReDim Preserve lsNewArrayRecords56(liAantalNieuwArrayShuffeling)
                    lsNewArrayRecords56(liAantalNieuwArrayShuffeling) = gs5Records(liRecordnummer6)
                Else
                    lbGevonden = True
                End If
            Next
        End If
        giNr5Records = liAantalNieuwArrayShuffeling
        ' ReDim without Preserve clears the array, so the loop after it refills the array from the
        ' temporary copy. With no records left, the array only has index 0.
        ReDim gs5Records(giNr5Records)
        If liAantalNieuwArrayShuffeling > 0 Then
            For liRecordnummer6 = 1 To liAantalNieuwArrayShuffeling
                gs5Records(liRecordnummer6) = lsNewArrayRecords56(liRecordnummer6)
            Next liRecordnummer6
        End If

        'Order de cell/complexbronnen-array - ook een foto verwijderen, in geval van complex-grid
        If giNr10Records > 0 Then
            Dim liAantalNieuwArrayShuffeling10 As Integer
            Dim lsNewArrayRecords10() As String
            Dim liRecordnummer10 As Integer
            For liRecordnummer10 = 1 To giNr10Records
                ' Photo records for this source id or short field whose category equals the
                ' strategy are blanked first, then left out by the compaction below. Files on
                ' disk are not deleted here.
                If gs10Records(liRecordnummer10).StartsWith("10|" & lsBronId & "|") OrElse gs10Records(liRecordnummer10).StartsWith("10|" & lsBronVeld_Short & "|") Then
                    If gsRALVORIAGeneral.GetField(gs10Records(liRecordnummer10), 10) = lsRecordOnderzoekStategie Then
                        gs10Records(liRecordnummer10) = ""
                    End If
                End If
            Next liRecordnummer10
            ' The temporary array starts with just index 0. It grows by one slot for each photo
            ' record that was not blanked, which keeps the 1-based layout.
            liAantalNieuwArrayShuffeling10 = 0
            lsNewArrayRecords10 = New String(liAantalNieuwArrayShuffeling10) {}
            For liRecordnummer10 = 1 To giNr10Records
                If gs10Records(liRecordnummer10) <> "" Then
                    liAantalNieuwArrayShuffeling10 += 1
                    ReDim Preserve lsNewArrayRecords10(liAantalNieuwArrayShuffeling10)
                    lsNewArrayRecords10(liAantalNieuwArrayShuffeling10) = gs10Records(liRecordnummer10)
                End If
            Next liRecordnummer10
            giNr10Records = liAantalNieuwArrayShuffeling10
            ReDim gs10Records(giNr10Records)
            If liAantalNieuwArrayShuffeling10 > 0 Then
                For liRecordnummer10 = 1 To liAantalNieuwArrayShuffeling10
                    gs10Records(liRecordnummer10) = lsNewArrayRecords10(liRecordnummer10)
                Next liRecordnummer10
            End If
        End If

        ' The grid is only rebuilt when at least one 5 record was removed. Removing photo records
        ' alone does not trigger a rebuild.
        If lbGevonden Then
            ComplexAddressesLoadFrom3RecordSub("", -1)
        End If

    End Sub

    Private Sub ctxComplexBronnen_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ctxComplexBronnen.Opening
        Dim lsArray As String = ctxComplexBronnen.Tag
        Dim liRijNummer As Integer = -1
        Dim liKolomIndex As Integer = -1

        ' An empty Tag skips parsing. Parsing errors leave both values at -1.
        If lsArray <> "" Then
            Try
                liRijNummer = gsRALVORIAGeneral.GetField(lsArray, 1)
                liKolomIndex = gsRALVORIAGeneral.GetField(lsArray, 2)
            Catch ex As Exception
            End Try
        End If

        ' The menu only opens for a data row (row 0 or higher) in a source column (column 1 or
        ' higher). Column 0 is the address column, so its cells get no delete menu.
        If Not IsNothing(lsArray) AndAlso lsArray <> "" AndAlso liRijNummer >= 0 AndAlso liKolomIndex >= 1 Then
            'goed
        Else
            e.Cancel = True
        End If
    End Sub

End Class

Imports System.IO
Imports RALVORIAGraphicsMarker
Imports RALVORIA.Asbestos
Imports RALVORIA.APEX
Imports RALVORIA.Camera
Module FotosOnFlowpanel

    ''' <summary>
    ''' Project thumbnail controls, one element per thumbnail, with the same index across all of
    ''' these arrays. FillFotosProject resets them to a single empty element 0 and grows them by one
    ''' per shown record, so real thumbnails start at index 1. The panel's Name is "panel_" plus
    ''' that index, which Save*Fotos parse back after the last underscore.
    ''' </summary>
    Public objThumbProject() As PictureBox
    Public objThumbProjectButtonDel() As Button
    Public objThumbProjectButtonChange() As Button
    Public objThumbProjectPnl() As Panel
    Public objThumbProjectCheckInRapport() As CheckBox
    Public objThumbProjectCheckProjectFoto() As CheckBox
    Public objThumbProjectLegenda() As TextBox
    ''' <summary>
    ''' Highest project slot in use. It is -1 before any fill and 0 after a full reset that showed
    ''' nothing. FillFotosProject recomputes it from the array length before each addition, so slots
    ''' of deleted thumbnails are never reused and numbers keep climbing until the next full reset.
    ''' </summary>
    Public giNrobjThumbProject As Integer = -1
    ''' <summary>
    ''' Ruimte thumbnail controls, with the same slot layout as the project arrays but without a
    ''' ProjectFoto checkbox; FillFotosRuimte and SaveRuimteFotos are their only builder and reader
    ''' here.
    ''' </summary>
    Public objThumbRuimte() As PictureBox
    Public objThumbRuimteButtonDel() As Button
    Public objThumbRuimteButtonChange() As Button
    Public objThumbRuimtePnl() As Panel
    Public objThumbRuimteCheckInRapport() As CheckBox
    Public objThumbRuimteLegenda() As TextBox
    Public giNrobjThumbRuimte As Integer = -1
    ''' <summary>
    ''' Bron thumbnail controls, filled by FillFotosBron and read back by SaveBronFotos; which
    ''' records appear depends on the address link in field 10 of each record.
    ''' </summary>
    Public objThumbBron() As PictureBox
    Public objThumbBronButtonDel() As Button
    Public objThumbBronButtonChange() As Button
    Public objThumbBronPnl() As Panel
    Public objThumbBronCheckInRapport() As CheckBox
    Public objThumbBronLegenda() As TextBox
    Public giNrobjThumbBron As Integer = -1
    ''' <summary>
    ''' UitslBep thumbnail controls; their event handlers live on the UitsluitingBeperkingAlgemeen
    ''' form instance passed to AddThumbNail, not in this module.
    ''' </summary>
    Public objThumbUitslBep() As PictureBox
    Public objThumbUitslBepButtonDel() As Button
    Public objThumbUitslBepButtonChange() As Button
    Public objThumbUitslBepPnl() As Panel
    Public objThumbUitslBepCheckInRapport() As CheckBox
    Public objThumbUitslBepLegenda() As TextBox
    Public objThumbUitslBepButtonEdit() As Button
    Public objThumbUitslBepButtonRALVORIAMarker() As Button
    ''' <summary>
    ''' Hidden labels keep field 7 of each shown record so the Save*Fotos methods can write it back
    ''' unchanged.
    ''' </summary>
    Public objThumbUitslBepLabelEnriaID() As Label
    Public giNrobjThumbUitslBep As Integer = -1
    ''' <summary>
    ''' Edit buttons carry the thumbnail kind in Tag and the slot in Name; btnFoto_Click needs both
    ''' to find the picture box that was clicked.
    ''' </summary>
    Public objThumbProjectButtonEdit() As Button
    Public objThumbRuimteButtonEdit() As Button
    Public objThumbBronButtonEdit() As Button
    Public objThumbProjectLabelEnriaID() As Label
    Public objThumbRuimteLabelEnriaID() As Label
    Public objThumbBronLabelEnriaID() As Label

    ''' <summary>
    ''' Monster thumbnail controls; their handlers are bound on the MonstersExtraInfoClass instance
    ''' passed to AddThumbNail.
    ''' </summary>
    Public objThumbMonster() As PictureBox
    Public objThumbMonsterButtonDel() As Button
    Public objThumbMonsterButtonChange() As Button
    Public objThumbMonsterPnl() As Panel
    Public objThumbMonsterCheckInRapport() As CheckBox
    Public objThumbMonsterLegenda() As TextBox
    Public objThumbMonsterButtonEdit() As Button
    Public objThumbMonsterLabelEnriaID() As Label
    Public giNrobjThumbMonster As Integer = -1

    ''' <summary>
    ''' Marker buttons, one per thumbnail kind; CreatePictureboxAndButtons only places them on the
    ''' picture when gsFlagMarker is "1".
    ''' </summary>
    Public objThumbRuimteButtonRALVORIAMarker() As Button
    Public objThumbProjectButtonRALVORIAMarker() As Button
    Public objThumbBronButtonRALVORIAMarker() As Button
    Public objThumbMonsterButtonRALVORIAMarker() As Button

    ''' <summary>
    ''' A landscape thumbnail is drawn 225 wide by 150 high, a portrait one 150 by 225; a panel is
    ''' at least 225 + 9 = 234 wide.
    ''' </summary>
    Public giThumbWidth As Integer = 225
    Public giThumbHeight As Integer = 150
    ''' <summary>
    ''' Font size for the checkboxes and the Legenda box when the alternative inventory font is not
    ''' in use.
    ''' </summary>
    Public giThumbCheckboxFontSize As Single = 13
    ''' <summary>
    ''' Size of the small buttons laid over the picture: 22 high, 20 wide; their positions are
    ''' computed from these two values.
    ''' </summary>
    Public liButtonHeight As Integer = 22
    Public liButtonWidth As Integer = 20
    ''' <summary>
    ''' Re-entrancy guard for the multi-select handlers: while one handler copies a value to the
    ''' other selected panels, the Changed events those copies raise return at once instead of
    ''' copying again.
    ''' </summary>
    Public gbNietReagerenMultiSelectFlowPanel As Boolean = False

    ''' <summary>
    ''' Creates one thumbnail panel in FlowPanel for a photo file and stores the new controls in the
    ''' caller's array slots through the ByRef parameters. lsModus chooses the event handlers and
    ''' must match exactly ("Project", "Ruimte", "Bron", "Monster", "UitslBep"). Monster needs
    ''' lvFormAanroep and UitslBep needs lvFormAanroepUitslBep, because their handlers are bound on
    ''' those instances. lsOpnemenInRapport and lsOpnemenAlsProjectFoto check their boxes only when
    ''' they equal "1".
    ''' </summary>
    Public Sub AddThumbNail(ByVal lsModus As String, _
                            ByVal liVolgnummer As Integer, _
                            ByRef FlowPanel As System.Windows.Forms.FlowLayoutPanel, _
                            ByVal lsFile As String, _
                            ByVal lsOpnemenInRapport As String, _
                            ByVal lsLegendaTekst As String, _
                            ByVal lsOpnemenAlsProjectFoto As String, _
                            ByRef lobjThumbPnl As Panel, _
                            ByRef lobjThumb As PictureBox, _
                            ByVal lobjThumbButtonDel As Button, _
                            ByRef lobjThumbButtonChange As Button, _
                            ByRef lobjThumbButtonRALVORIAMarker As Button, _
                            ByRef lobjThumbCheckInRapport As CheckBox, _
                            ByRef lobjThumbCheckProjectFoto As CheckBox, _
                            ByRef lobjThumbLegenda As TextBox, _
                            ByRef lobjThumbButtonEdit As Button, _
                            ByRef lobjThumbLabelEnriaID As Label, _
                            ByVal lsEnriaID As String, _
                            Optional ByRef lvFormAanroep As MonstersExtraInfoClass = Nothing, _
                            Optional ByRef lvFormAanroepUitslBep As UitsluitingBeperkingAlgemeen = Nothing)

        FlowPanel.BackColor = Color.Transparent
        ' The project strip is shown only when the ini file's RuimteFotoAfbeelding/Show entry is
        ' "1". The UitslBep strip's visibility is left alone, because FillFotosUitslBeperk sets it
        ' after filling. Every other strip is made visible.
        If FlowPanel.Name.ToLower = "flowpanelproject".ToLower Then
            'Als het een project-foto betreft dan alleen tonen als ini-file aangeeft zichtbaar
            If IniFileShowHide.GetString("RuimteFotoAfbeelding", "Show", "0") = "1" Then
                FlowPanel.Visible = True
            End If
        ElseIf FlowPanel.Name.ToLower = "flowpanelfotouitslbep".ToLower Then
        Else
            FlowPanel.Visible = True
        End If
        Dim liThumbWidthWerk As Integer
        Dim liThumbHeightWerk As Integer
        If FlowPanel.Name.ToLower = "flowpanelbron" Then
            liThumbWidthWerk = FlowPanel.Width
        End If
        Dim liThumbStartHeightLegenda As Integer
        Dim liThumbStartHeightCheckBox As Integer

        ' The ByRef parameters are array slots, so anything still held in the slot is disposed
        ' before fresh controls replace it; after a FillFotos* reset these slots are normally
        ' empty.
        If Not IsNothing(lobjThumbPnl) Then
            lobjThumbPnl.Dispose()
        End If
        If Not IsNothing(lobjThumb) Then
            lobjThumb.Dispose()
        End If
        If Not IsNothing(lobjThumbButtonDel) Then
            lobjThumbButtonDel.Dispose()
        End If
        If Not IsNothing(lobjThumbButtonChange) Then
            lobjThumbButtonChange.Dispose()
        End If
        If Not IsNothing(lobjThumbButtonRALVORIAMarker) Then
            lobjThumbButtonRALVORIAMarker.Dispose()
        End If
        If Not IsNothing(lobjThumbCheckInRapport) Then
            lobjThumbCheckInRapport.Dispose()
        End If
        If Not IsNothing(lobjThumbCheckProjectFoto) Then
            lobjThumbCheckProjectFoto.Dispose()
        End If
        If Not IsNothing(lobjThumbLegenda) Then
            lobjThumbLegenda.Dispose()
        End If
        If Not IsNothing(lobjThumbLabelEnriaID) Then
            lobjThumbLabelEnriaID.Dispose()
        End If
        ' Fresh picture box and buttons, handed by reference to CreatePictureboxAndButtons, which
        ' fills them in.
        lobjThumb = New PictureBox
        lobjThumbButtonEdit = New Button
        lobjThumbButtonDel = New Button
        lobjThumbButtonChange = New Button
        lobjThumbButtonRALVORIAMarker = New Button
        ' CreatePictureboxAndButtons loads the image, hangs the buttons on the picture and returns
        ' the picture size through liThumbWidthWerk and liThumbHeightWerk; every vertical position
        ' below is derived from that height. On False no panel is built.
        If CreatePictureboxAndButtons(lsModus, _
                                      lsFile, _
                                      liVolgnummer, _
                                      liThumbWidthWerk, _
                                      liThumbHeightWerk, _
                                      lobjThumb, _
                                      lobjThumbButtonDel, _
                                      lobjThumbButtonChange, _
                                      lobjThumbButtonRALVORIAMarker, _
                                      lobjThumbButtonEdit, _
                                      lvFormAanroep, _
                                      lvFormAanroepUitslBep) = False Then
            Exit Sub
        End If


        lobjThumbPnl = New Panel
        Dim liThumbPnlWidth As Integer
        '--------------
        liThumbPnlWidth = giThumbWidth + 9
        ' With the alternative font in inventory mode, the panel width follows the width that
        ' frmInspectie.optTestFontsize reports with that font and the mode's caption (TEKST(84)
        ' for Project, TEKST(83) otherwise), plus 10, but never less than 234. For example, a
        ' reported width of 280 gives 290, while 200 gives 210, which is raised to 234.
        If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
            frmInspectie.optTestFontsize.Font = gfFontInventarisatieCheckboxesOptions
            If lsModus.ToLower = "project" Then
                frmInspectie.optTestFontsize.Text = TEKST(84)
            Else
                frmInspectie.optTestFontsize.Text = TEKST(83)
            End If
            liThumbPnlWidth = frmInspectie.optTestFontsize.Width + 10
            If liThumbPnlWidth < giThumbWidth + 9 Then
                liThumbPnlWidth = giThumbWidth + 9
            End If
        End If
        '----------------
        With lobjThumbPnl
            ' Provisional height only; it is overwritten once the Legenda box has been placed.
            .Height = liThumbHeightWerk + 100
            .Width = liThumbPnlWidth
            ' The flow panel arranges its children itself, so the order of Controls.Add decides
            ' placement rather than this location.
            .Location = New System.Drawing.Point(3, 3)
            .Name = "panel_" & liVolgnummer
            .BorderStyle = BorderStyle.FixedSingle
        End With
        ' The panel joins the strip before its children, so thumbnails appear in the order the
        ' FillFotos* loops call this method.
        FlowPanel.Controls.Add(lobjThumbPnl)
        lobjThumbPnl.Controls.Add(lobjThumb)

        ' Invisible label carrying the record's field 7 value; SaveProjectFotos and the other
        ' savers read its Text back into the record.
        lobjThumbLabelEnriaID = New Label
        With lobjThumbLabelEnriaID
            .Visible = False
            .Name = "labelEnriaID_" & liVolgnummer
            .Text = lsEnriaID
        End With
        lobjThumbPnl.Controls.Add(lobjThumbLabelEnriaID)

        ' Controls stack downward starting one pixel under the picture, and each checkbox advances
        ' the running offset by its height plus 1. For a landscape photo the InRapport box sits at
        ' 151 and the next control at 184.
        liThumbStartHeightCheckBox = liThumbHeightWerk + 1
        lobjThumbCheckInRapport = New CheckBox
        With lobjThumbCheckInRapport
            .Height = 32
            .Width = lobjThumbPnl.Width - 5
            .Text = TEKST(83)
            If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
                .Font = gfFontInventarisatieCheckboxesOptions
            Else
                .Font = New System.Drawing.Font(.Font.Name, giThumbCheckboxFontSize, System.Drawing.FontStyle.Regular)
            End If
            .Location = New System.Drawing.Point(3, liThumbStartHeightCheckBox)
            ' The slot number as Name lets handlers map the control back to its array index.
            .Name = liVolgnummer
            If lsOpnemenInRapport = "1" Then
                .Checked = True
            Else
                .Checked = False
            End If
            liThumbStartHeightCheckBox = liThumbStartHeightCheckBox + .Height + 1
        End With
        lobjThumbPnl.Controls.Add(lobjThumbCheckInRapport)
        ' Mode comparison is case-sensitive here, so a mode written in other casing gets no
        ' CheckedChanged handler.
        If lsModus = "Project" Then
            AddHandler lobjThumbCheckInRapport.CheckedChanged, AddressOf chkThumbProjectInRapport_CheckChanged
        ElseIf lsModus = "Ruimte" Then
            AddHandler lobjThumbCheckInRapport.CheckedChanged, AddressOf chkThumbRuimteInRapport_CheckChanged
        ElseIf lsModus = "Bron" Then
            AddHandler lobjThumbCheckInRapport.CheckedChanged, AddressOf chkThumbBronInRapport_CheckChanged
        ElseIf lsModus = "Monster" Then
            AddHandler lobjThumbCheckInRapport.CheckedChanged, AddressOf lvFormAanroep.chkThumbMonsterInRapport_CheckChanged
        ElseIf lsModus = "UitslBep" Then
            AddHandler lobjThumbCheckInRapport.CheckedChanged, AddressOf lvFormAanroepUitslBep.chkThumbUitslBepInRapport_CheckChanged
        End If

        ' Only project thumbnails get the ProjectFoto checkbox; SaveProjectFotos lets only the
        ' first checked one on screen keep the flag.
        If lsModus.ToLower = "project" Then
            lobjThumbCheckProjectFoto = New CheckBox
            With lobjThumbCheckProjectFoto
                .Height = 32
                .Width = lobjThumbPnl.Width - 5
                .Text = TEKST(84)
                If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
                    .Font = gfFontInventarisatieCheckboxesOptions
                Else
                    .Font = New System.Drawing.Font(.Font.Name, giThumbCheckboxFontSize, System.Drawing.FontStyle.Regular)
                End If
                .Location = New System.Drawing.Point(3, liThumbStartHeightCheckBox)
                .Name = liVolgnummer
                If lsOpnemenAlsProjectFoto = "1" Then
                    .Checked = True
                Else
                    .Checked = False
                End If
                liThumbStartHeightCheckBox = liThumbStartHeightCheckBox + .Height + 1
            End With
            lobjThumbPnl.Controls.Add(lobjThumbCheckProjectFoto)
            AddHandler lobjThumbCheckProjectFoto.CheckedChanged, AddressOf chkThumbProjectProjectfoto_CheckChanged

        End If

        ' The Legenda box starts where the checkbox stack ended: 184 for a landscape non-project
        ' thumbnail, 217 for a landscape project one.
        liThumbStartHeightLegenda = liThumbStartHeightCheckBox
        lobjThumbLegenda = New TextBox
        With lobjThumbLegenda
            .Height = 32
            .Width = lobjThumbPnl.Width - 10
            .Text = ""
            If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
                .Font = gfFontInventarisatie
            Else
                .Font = New System.Drawing.Font(.Font.Name, giThumbCheckboxFontSize, System.Drawing.FontStyle.Regular)
            End If
            .Location = New System.Drawing.Point(3, liThumbStartHeightLegenda)
            .Name = liVolgnummer
            ' The "LEGENDA" tag is how the multi-select TextChanged handlers recognise this box
            ' among a panel's children.
            .Tag = "LEGENDA"
            ' Text is set after the font so the box is sized for the font before any text-change
            ' handler is attached.
            .Text = lsLegendaTekst
            liThumbStartHeightLegenda = liThumbStartHeightLegenda + .Height + 0
        End With
        lobjThumbPnl.Controls.Add(lobjThumbLegenda)
        ' Each kind gets its own TextChanged handler, which marks that kind as changed; focus
        ' handlers show and hide the keyboard, and KeyPress blocks the pipe and hash characters.
        If lsModus = "Project" Then
            AddHandler lobjThumbLegenda.TextChanged, AddressOf txtThumbProjectLegenda_TextChanged
            AddHandler lobjThumbLegenda.LostFocus, AddressOf txtThumbLegenda_LostFocus
            AddHandler lobjThumbLegenda.KeyPress, AddressOf txtThumbLegenda_Keypress
            AddHandler lobjThumbLegenda.GotFocus, AddressOf txtThumbLegenda_gotFocus
        ElseIf lsModus = "Ruimte" Then
            AddHandler lobjThumbLegenda.TextChanged, AddressOf txtThumbRuimteLegenda_TextChanged
            AddHandler lobjThumbLegenda.LostFocus, AddressOf txtThumbLegenda_LostFocus
            AddHandler lobjThumbLegenda.KeyPress, AddressOf txtThumbLegenda_Keypress
            AddHandler lobjThumbLegenda.GotFocus, AddressOf txtThumbLegenda_gotFocus
        ElseIf lsModus = "Bron" Then
            AddHandler lobjThumbLegenda.TextChanged, AddressOf txtThumbBronLegenda_TextChanged
            AddHandler lobjThumbLegenda.LostFocus, AddressOf txtThumbLegenda_LostFocus
            AddHandler lobjThumbLegenda.KeyPress, AddressOf txtThumbLegenda_Keypress
            AddHandler lobjThumbLegenda.GotFocus, AddressOf txtThumbLegenda_gotFocus
        ElseIf lsModus = "Monster" Then
            AddHandler lobjThumbLegenda.TextChanged, AddressOf lvFormAanroep.txtThumbMonsterLegenda_TextChanged
            AddHandler lobjThumbLegenda.LostFocus, AddressOf lvFormAanroep.txtThumbLegenda_LostFocus
            AddHandler lobjThumbLegenda.KeyPress, AddressOf lvFormAanroep.txtThumbLegenda_Keypress
            AddHandler lobjThumbLegenda.GotFocus, AddressOf lvFormAanroep.txtThumbLegenda_gotFocus
        ElseIf lsModus = "UitslBep" Then
            AddHandler lobjThumbLegenda.TextChanged, AddressOf lvFormAanroepUitslBep.txtThumbUitslBepLegenda_TextChanged
            AddHandler lobjThumbLegenda.LostFocus, AddressOf lvFormAanroepUitslBep.txtThumbUitslBepLegenda_LostFocus
            AddHandler lobjThumbLegenda.KeyPress, AddressOf lvFormAanroepUitslBep.txtThumbUitslBepLegenda_Keypress
            AddHandler lobjThumbLegenda.GotFocus, AddressOf lvFormAanroepUitslBep.txtThumbUitslBepLegenda_gotFocus
        End If

        ' Final height is the bottom of the Legenda box plus 6. Taking the box as 32 high, a
        ' landscape non-project panel is 184 + 32 + 6 = 222 high and a landscape project panel is
        ' 217 + 32 + 6 = 255 high.
        lobjThumbPnl.Height = liThumbStartHeightLegenda + 6
        ' MouseDown on the panel, together with the same handler on the picture set in
        ' CreatePictureboxAndButtons, lets a click anywhere on the thumbnail reach the form's
        ' selection logic.
        If lsModus = "Project" Then
            AddHandler lobjThumbPnl.MouseDown, AddressOf frmInspectie.objThumbPanelProject_MouseDown
        ElseIf lsModus = "Ruimte" Then
            AddHandler lobjThumbPnl.MouseDown, AddressOf frmInspectie.objThumbPanelRuimte_MouseDown
        ElseIf lsModus = "Bron" Then
            AddHandler lobjThumbPnl.MouseDown, AddressOf frmInspectie.objThumbPanelBron_MouseDown
        ElseIf lsModus = "Monster" Then
            AddHandler lobjThumbPnl.MouseDown, AddressOf lvFormAanroep.objThumbPanelMonster_MouseDown
        ElseIf lsModus = "UitslBep" Then
            AddHandler lobjThumbPnl.MouseDown, AddressOf lvFormAanroepUitslBep.objThumbPanelUitslBep_MouseDown
        End If
    End Sub
    ''' <summary>
    ''' Loads a photo into lobjThumb and lays the edit, delete and optional marker buttons over it.
    ''' The picture's working size is returned through liThumbWidthWerk and liThumbHeightWerk.
    ''' Called by AddThumbNail for new thumbnails, and by btnFoto_Click and
    ''' btnFotoEditRALVORIAMarker_Click to rebuild the picture in an existing panel. The result is
    ''' set True once the end is reached; load and read failures are only logged, so a thumbnail
    ''' still appears for an unreadable file.
    ''' </summary>
    Public Function CreatePictureboxAndButtons(ByVal lsModus As String, _
                                               ByVal lsFile As String, _
                                               ByVal liVolgnummer As Integer, _
                                               ByRef liThumbWidthWerk As Integer, _
                                               ByRef liThumbHeightWerk As Integer, _
                                               ByRef lobjThumb As PictureBox, _
                                               ByRef lobjThumbButtonDel As Button, _
                                               ByRef lobjThumbButtonChange As Button, _
                                               ByRef lobjThumbButtonRALVORIAMarker As Button, _
                                               ByRef lobjThumbButtonEdit As Button, _
                                               Optional ByRef lvFormAanroep As MonstersExtraInfoClass = Nothing, _
                                               Optional ByRef lvFormAanroepUitslBep As UitsluitingBeperkingAlgemeen = Nothing) As Boolean

        Dim lvPictureBox As PictureBox = lobjThumb
        CreatePictureboxAndButtons = False

        Dim lsFileThumb As String = ""
        ' A bare file name (no backslash) is taken as relative to the current project folder.
        If lsFile.IndexOf("\") = -1 Then
            lsFile = gsDirProjectAktueel + lsFile
        End If
        ' If a .jht file with the same base name exists, that name is used instead of the image's
        ' own name.
        lsFile = FileNameJPG2JHT(lsFile)
        Dim lsFileShow As String
        ' Shows the generated thumbnail file when one can be made; otherwise the full image is
        ' displayed and stretched.
        If gsRALVORIAAlgemeen.CreateThumbOfPicture(lsFile, False, lsFileThumb, gsDirProjectAktueel) Then
            lsFileShow = lsFileThumb
        Else
            lsFileShow = lsFile
        End If

        ' The box stays hidden while it is resized, so the natural-size step below never shows on
        ' screen.
        lvPictureBox.Visible = False
        ' AutoSize makes the box take the image's own size after Load, which is what the
        ' orientation check compares.
        lvPictureBox.SizeMode = PictureBoxSizeMode.AutoSize
        lvPictureBox.ImageLocation = lsFileShow

        ' Load is tried only for an existing file, and an exception from it is logged with the
        ' slot number.
        If File.Exists(lsFileShow) Then
            Try
                lvPictureBox.Load()
            Catch ex As System.Exception
                If gbMakeDataDump Then ToDump("CreatePictureboxAndButtons: error: " + ex.Message + ", volgnummer: " + liVolgnummer.ToString)
            End Try
        End If

        ' A taller-than-wide image gets the swapped size 150 x 225; a square or wider one gets 225
        ' x 150.
        If lvPictureBox.Width < lvPictureBox.Height Then
            liThumbWidthWerk = giThumbHeight
            liThumbHeightWerk = giThumbWidth
        Else
            liThumbWidthWerk = giThumbWidth
            liThumbHeightWerk = giThumbHeight
        End If
        lvPictureBox.SizeMode = PictureBoxSizeMode.StretchImage
        lvPictureBox.Height = liThumbHeightWerk
        lvPictureBox.Width = liThumbWidthWerk
        ' Centres the picture in the 231-pixel span (225 + 6). Landscape gives (231 - 225) / 2 =
        ' 3. Portrait gives (231 - 150) / 2 = 40.5, which the conversion to Integer rounds to 40.
        lvPictureBox.Location = New System.Drawing.Point((giThumbWidth + 6 - liThumbWidthWerk) / 2, 3)
        lvPictureBox.Name = liVolgnummer

        Dim fs As FileStream = Nothing
        Try
            ' Reads a copy of the image through its own stream, closed straight after (an image
            ' read from a stream needs it while drawn). A failure is only logged, and the box keeps
            ' whatever Load put there.
            fs = New FileStream(lsFileShow, FileMode.Open, IO.FileAccess.Read)
            lvPictureBox.Image = New Bitmap(System.Drawing.Image.FromStream(fs))
            fs.Close()
        Catch ex As System.Exception
            If gbMakeDataDump Then ToDump("CreatePictureboxAndButtons C: error: " + ex.Message)
            If fs IsNot Nothing Then fs.Close()
        End Try
        lvPictureBox.Visible = True
        ' Clears only the local alias; lobjThumb still refers to the configured box.
        lvPictureBox = Nothing

        ' Binding on a Monster or UitslBep form instance that was not supplied throws; the empty
        ' Catch lets the buttons still be built.
        Try
            If lsModus = "Project" Then
                AddHandler lobjThumb.MouseDown, AddressOf frmInspectie.objThumbPanelProject_MouseDown
            ElseIf lsModus = "Ruimte" Then
                AddHandler lobjThumb.MouseDown, AddressOf frmInspectie.objThumbPanelRuimte_MouseDown
            ElseIf lsModus = "Bron" Then
                AddHandler lobjThumb.MouseDown, AddressOf frmInspectie.objThumbPanelBron_MouseDown
            ElseIf lsModus = "Monster" Then
                AddHandler lobjThumb.MouseDown, AddressOf lvFormAanroep.objThumbPanelMonster_MouseDown
            ElseIf lsModus = "UitslBep" Then
                AddHandler lobjThumb.MouseDown, AddressOf lvFormAanroepUitslBep.objThumbPanelUitslBep_MouseDown
            End If
        Catch ex As System.Exception
        End Try


        ' Edit button at the right edge, vertically centred. Landscape: x = 225 - 20 - 2 = 203, y
        ' = 150 / 2 - 22 / 2 = 64. Portrait: x = 128, y = 101.5, which rounds to 102.
        With lobjThumbButtonEdit
            .Height = liButtonHeight
            .Width = liButtonWidth
            .BackColor = SystemColors.Control
            .Font = New System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Bold)
            .Text = TEKST(85)
            .FlatStyle = FlatStyle.Flat
            .Location = New System.Drawing.Point(liThumbWidthWerk - liButtonWidth - 2, liThumbHeightWerk / 2 - liButtonHeight / 2)
            .Name = liVolgnummer
            ' Tag carries the mode so btnFoto_Click knows which array family the Name index
            ' belongs to.
            .Tag = lsModus
        End With
        lobjThumb.Controls.Add(lobjThumbButtonEdit)
        AddHandler lobjThumbButtonEdit.Click, AddressOf btnFoto_Click
        ' The marker button sits in the bottom-right corner (y = 126 for landscape) and exists
        ' only when gsFlagMarker is "1".
        If gsFlagMarker = "1" Then
            With lobjThumbButtonRALVORIAMarker
                .Height = liButtonHeight
                .Width = liButtonWidth
                .BackColor = SystemColors.Control
                .Font = New System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Bold)
                .Text = TEKST(3028)
                .FlatStyle = FlatStyle.Flat
                .Location = New System.Drawing.Point(liThumbWidthWerk - liButtonWidth - 2, liThumbHeightWerk - liButtonHeight - 2)
                .Name = liVolgnummer
                .Tag = lsModus
            End With
            lobjThumb.Controls.Add(lobjThumbButtonRALVORIAMarker)
            AddHandler lobjThumbButtonRALVORIAMarker.Click, AddressOf btnFotoEditRALVORIAMarker_Click
        End If

        ' Delete button in the top-right corner at y = 2. It has no Tag: each kind's delete
        ' handler is bound separately below.
        With lobjThumbButtonDel
            .Height = liButtonHeight
            .Width = liButtonWidth
            .BackColor = SystemColors.Control
            .Font = New System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Bold)
            .Text = TEKST(86)
            .FlatStyle = FlatStyle.Flat
            .Location = New System.Drawing.Point(liThumbWidthWerk - liButtonWidth - 2, 2)
            .Name = liVolgnummer
        End With
        lobjThumb.Controls.Add(lobjThumbButtonDel)
        If lsModus = "Project" Then
            AddHandler lobjThumbButtonDel.Click, AddressOf btnThumbProjectDelete_Click
        ElseIf lsModus = "Ruimte" Then
            AddHandler lobjThumbButtonDel.Click, AddressOf btnThumbRuimteDelete_Click
        ElseIf lsModus = "Bron" Then
            AddHandler lobjThumbButtonDel.Click, AddressOf btnThumbBronDelete_Click
        ElseIf lsModus = "Monster" Then
            AddHandler lobjThumbButtonDel.Click, AddressOf lvFormAanroep.btnThumbMonsterDelete_Click
        ElseIf lsModus = "UitslBep" Then
            AddHandler lobjThumbButtonDel.Click, AddressOf lvFormAanroepUitslBep.btnThumbUitslBepDelete_Click
        End If

        CreatePictureboxAndButtons = True
    End Function
    ''' <summary>
    ''' Has the parameterless Boolean shape that Image.GetThumbnailImage takes as its abort
    ''' callback; returning False never asks for an abort.
    ''' </summary>
    Public Function ThumbnailCallback() As Boolean
        ThumbnailCallback = False
    End Function
    ''' <summary>
    ''' Takes one or more photos with the camera component for the clicked button and registers the
    ''' resulting files. MyButton.Name selects the target: Project, Ruimte and Bron photos become
    ''' gs10Records entries and thumbnails. btnTakePicture, btnMaakFoto and btnMaakFotoUitslBep
    ''' return file names through lsRetour instead. btnMaakFoto needs lvFormAanroep. For
    ''' btnTakePicture, lsModus "NOTITIES" selects the note naming.
    ''' </summary>
    Public Sub MakeFotoAll(ByVal MyButton As System.Windows.Forms.Button, _
                           ByVal lsRoomDefault As String, _
                           ByVal lsModus As String, _
                           ByRef lsRetour As String, _
                           ByVal Form As System.Windows.Forms.Form, _
                            Optional ByVal lvFormAanroep As MonstersExtraInfoClass = Nothing)
        Dim lsText As String = ""
        Dim lsFileName As String = ""
        Dim lsRecordText As String = ""
        Dim lsHeaderFoto As String = ""
        Dim lsUniekeIndex As String = ""
        Dim liHandle As IntPtr
        Dim liStatusReturn As Int16
        Dim lsTempDir As String
        Dim lbIsNotitieResearchPhoto As Boolean = False
        If gbMakeDataDump Then
            ToDump("MakeFotoAll Start")
        End If

        ' lsRetour starts empty so the UitslBep branch can join several names with "|".
        lsRetour = ""
        ' Each button supplies the camera title text, the photo header used as Legenda text in new
        ' records, the index that goes into the file name, and lsRoomDefault.
        If MyButton.Name = "btnRuimteMaakFoto" Then
            lsText = TEKST(88)
            lsHeaderFoto = TEKST(89) & " " & frmInspectie.txtRuimteNaam.Text
            lsUniekeIndex = frmInspectie.lblRuimteTreeviewIndex.Text
            lsRoomDefault = frmInspectie.txtRuimteNaam.Text
        ElseIf MyButton.Name = "btnBronMaakFoto" Then
            lsText = TEKST(90)
            lsHeaderFoto = (TEKST(91) & " " & frmInspectie.txtBronNaam.Text).Trim
            lsUniekeIndex = frmInspectie.lblBronTreeviewIndex.Text
            lsRoomDefault = frmInspectie.txtBronNaam.Text
        ElseIf MyButton.Name = "btnProjectMaakFoto" Then
            lsText = TEKST(92)
            lsHeaderFoto = TEKST(93)
            lsUniekeIndex = "0"
            lsRoomDefault = "Project"
        ElseIf MyButton.Name = "btnTakePicture" Then
            lsText = TEKST(94)
            lsHeaderFoto = TEKST(95)
            lsUniekeIndex = "-1"
            lbIsNotitieResearchPhoto = True
        ElseIf MyButton.Name = "btnMaakFoto" Then
            lsText = "Maak foto voor Monster"
            lsHeaderFoto = "Monster " & lvFormAanroep.lblMonsterHidden.Text
            lsUniekeIndex = lvFormAanroep.lblUniekeIndex14RecordMonsterVeld19.Text
            lsRoomDefault = ""
            lsRoomDefault = lvFormAanroep.lblMonsterHidden.Text
            lsModus = ""
        ElseIf MyButton.Name.ToLower = "btnMaakFotoUitslBep".ToLower Then
            lsText = TEKST(94)
            lsHeaderFoto = TEKST(95)
            lsUniekeIndex = ""
            lsRoomDefault = ""
        End If
        If gbMakeDataDump Then
            ToDump("Foto voor " & lsText)
        End If

        'Sluit eerst de IPTip af
        On Error Resume Next
        liHandle = New System.IntPtr(0)
        liHandle = FindWindow("IPTip_Main_Window", vbNullString)
        PostMessage(liHandle, WM_SYSCOMMAND, SC_CLOSE, 0)
        On Error GoTo 0
        If gbMakeDataDump Then
            ToDump("NA IPTip")
        End If

        ' Base file name per target; for example project "P1" and index "12" give
        ' "P1_PHOTO_12.jpg".
        If MyButton.Name = "btnTakePicture" Then
            If lsModus = "NOTITIES" Then
                lsFileName = gsProjnaam + "_Notitie_PHOTO.jpg"
            Else
                lsFileName = gsProjnaam + "_Research_PHOTO.jpg"
            End If
        Else
            If MyButton.Name = "btnMaakFoto" Then
                lsFileName = gsProjnaam + "_PHOTOMONSTER_" + lsUniekeIndex + ".jpg"
            Else
                If MyButton.Name.ToLower = "btnMaakFotoUitslBep".ToLower Then
                    lsFileName = gsProjnaam + "_UitslBep" + ".jpg"
                Else
                    lsFileName = gsProjnaam + "_PHOTO_" + lsUniekeIndex + ".jpg"
                End If
            End If
        End If

        If gbMakeDataDump Then
            ToDump("FileNaam=" & lsFileName)
        End If

        ' Finds the first free name in the project folder by adding a counter. If
        ' "P1_PHOTO_12.jpg" exists, it tries "P1_PHOTO_12_1.jpg", then "_2", and so on. Notes and
        ' research names switch to "P1_Notitie_1.jpg" or "P1_Research_1.jpg".
        Dim liNummer As Integer = 0
        Do While File.Exists(gsDirProjectAktueel + lsFileName)
            liNummer = liNummer + 1
            If MyButton.Name = "btnTakePicture" Then
                If lsModus = "NOTITIES" Then
                    lsFileName = gsProjnaam + "_Notitie_" + liNummer.ToString + ".jpg"
                Else
                    lsFileName = gsProjnaam + "_Research_" + liNummer.ToString + ".jpg"
                End If
            Else
                If MyButton.Name = "btnMaakFoto" Then
                    lsFileName = gsProjnaam + "_PHOTOMONSTER_" + lsUniekeIndex + "_" + liNummer.ToString + ".jpg"
                Else
                    If MyButton.Name.ToLower = "btnMaakFotoUitslBep".ToLower Then
                        lsFileName = gsProjnaam + "_UitslBep_" + liNummer.ToString + ".jpg"
                    Else
                        lsFileName = gsProjnaam + "_PHOTO_" + lsUniekeIndex + "_" + liNummer.ToString + ".jpg"
                    End If
                End If
            End If
        Loop
        If gbMakeDataDump Then
            ToDump("FileNaam2=" & lsFileName)
        End If

        ' liStatusReturn is only set by the L0 handler, so a value of 1 below means an error was
        ' trapped during the camera step.
        liStatusReturn = 0
        lsRecordText = ""
        If gbMakeDataDump Then ToDump("Roep aan MakeFotoCallCameraApp")
        ' From here to On Error GoTo 0, any error jumps to L0, which flags it and resumes at the
        ' next statement.
        On Error GoTo L0

        ' gsFotoFileSize "0" means no resizing, so the camera writes straight to the final name.
        If gsFotoFileSize = "0" Then
            lsRecordText = MakeFotoCallCameraApp(gsDirProjectAktueel, _
                                                lsFileName, _
                                                Form, _
                                                TEKST(3601), _
                                                lbIsNotitieResearchPhoto)
        Else
            ' With a target size set, the camera writes under a name with "_PHOTOTEMP_" in place
            ' of "_PHOTO_", extra shots of the session numbered "_0001" and up after it.
            ' CopyAndResize writes each scaled copy under its real name, which the loop below
            ' finds and records, and deletes the temporary file.
            Dim lsFileNaamTemp As String = lsFileName
            Dim lsFileNaamEchtePhoto As String = lsFileName
            lsFileNaamTemp = lsFileNaamEchtePhoto.Replace("_PHOTO_", "_PHOTOTEMP_")
            lsRecordText = MakeFotoCallCameraApp(gsDirProjectAktueel, _
                                                lsFileNaamTemp, _
                                                Form, _
                                                TEKST(3601), _
                                                lbIsNotitieResearchPhoto)
            ' The first pass copies the main shot, then the loop moves on to the "_0001", "_0002"
            ' numbered names. It stops at the first temporary name that does not exist, so a gap
            ' in the numbering ends it.
            Dim liShot As Integer = 0
            Do
                modGraphics.CopyAndResize(gsDirProjectAktueel & lsFileNaamTemp, gsDirProjectAktueel & lsFileNaamEchtePhoto, True)
                liShot = liShot + 1
                ' Example: "P1_PHOTO_12.jpg" with liShot 1 gives "P1_PHOTO_12_0001.jpg", and its
                ' temporary name "P1_PHOTOTEMP_12_0001.jpg".
                lsFileNaamEchtePhoto = lsFileName.Substring(0, lsFileName.Length - 4) & "_" & Format(liShot, "0000") & ".jpg"
                lsFileNaamTemp = lsFileNaamEchtePhoto.Replace("_PHOTO_", "_PHOTOTEMP_")
            Loop While File.Exists(gsDirProjectAktueel & lsFileNaamTemp)

        End If


        On Error GoTo 0
        If gbMakeDataDump Then
            ToDump("Roep aan MakeFotoCallCameraApp EINDE " & liStatusReturn.ToString)
        End If
        ' An error trapped by L0 shows TEKST(3600) and leaves without registering any file.
        If liStatusReturn = 1 Then
            MsgBox(TEKST(3600), MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal, gsSoftwareNaam)
            Exit Sub
        End If

        ' Anything other than "OK" from MakeFotoCallCameraApp, including a cancelled or failed
        ' camera session, ends here; that function already shows its own message.
        If lsRecordText <> "OK" Then
            Exit Sub
        End If


        ' Registers the session's files in order: the base name first, then "_0001", "_0002" and
        ' so on, until one is missing. For example, "P1_PHOTO_12.jpg" and "P1_PHOTO_12_0001.jpg"
        ' produce two records, and the missing "_0002" ends the loop.
        Dim lsFileNaamSpecials As String = lsFileName.Substring(0, lsFileName.Length - 4)
        Dim liVolgnummer As Integer = -1
        Do
            liVolgnummer = liVolgnummer + 1
            If liVolgnummer = 0 Then
                lsFileName = lsFileNaamSpecials & ".jpg"
            Else
                lsFileName = lsFileNaamSpecials & "_" & Format(liVolgnummer, "0000") & ".jpg"
            End If

            If File.Exists(gsDirProjectAktueel + lsFileName) Then
                ' SaveProjectFotos runs first so on-screen Legenda and checkbox edits are already
                ' in gs10Records before the new record is appended at the end.
                If MyButton.Name = "btnProjectMaakFoto" Then
                    '------------------------
                    'Project-fotos
                    '------------------------
                    SaveProjectFotos()

                    ' The new photo is flagged as project photo ("1") only when no project record
                    ' without an address link (empty field 10) exists yet; any existing one makes
                    ' it "0".
                    Dim lsIndOpnemenAlsProjectFoto As String = "1"
                    If giNr10Records > 0 Then
                        Dim liTeller1 As Integer
                        Dim liTeller2 As Integer
                        liTeller1 = giNr10Records
                        For liTeller2 = 1 To liTeller1
                            If gs10Records(liTeller2).StartsWith("10|0|") = False Then
                            ElseIf gsRALVORIAGeneral.GetField(gs10Records(liTeller2), 10) = "" Then
                                lsIndOpnemenAlsProjectFoto = "0"
                                Exit For
                            End If
                        Next
                    End If
                    ' Record layout: record type 10, owner index (0 for project), file name,
                    ' header as Legenda, ProjectFoto flag, InRapport flag "1", empty field 7.
                    giNr10Records = giNr10Records + 1
                    ReDim Preserve gs10Records(giNr10Records)
                    gs10Records(giNr10Records) = "10|" + "0" + "|" + lsFileName + "|" + lsHeaderFoto + "|" + lsIndOpnemenAlsProjectFoto + "|" + "1" + "||"
                    ' Passing the new record's index renders just that record instead of
                    ' rebuilding the whole strip.
                    FillFotosProject(giNr10Records, Nothing)

                    frmInspectie.SetControlsProjectChange(True, 0)
                ElseIf MyButton.Name = "btnRuimteMaakFoto" Then
                    '------------------------
                    'Ruimte
                    '------------------------
                    SaveRuimteFotos()
                    giNr10Records = giNr10Records + 1
                    ReDim Preserve gs10Records(giNr10Records)
                    gs10Records(giNr10Records) = "10|" + frmInspectie.lblRuimteIndexAlgemeen.Text + "|" + lsFileName + "|" + lsHeaderFoto + "|" + "0" + "|" + "1" + "||"
                    FillFotosRuimte(giNr10Records)
                    frmInspectie.SetControlsRuimteChange(True, 0)
                ElseIf MyButton.Name = "btnBronMaakFoto" Then
                    '------------------------
                    'Bron
                    '------------------------
                    SaveBronFotos(gsShowBronForAddress)
                    giNr10Records = giNr10Records + 1
                    ReDim Preserve gs10Records(giNr10Records)
                    ' With an address shown, field 10 gets field 13 of the address record
                    ' gs3Records(gsShowBronForAddress), so FillFotosBron shows the photo only for
                    ' that address.
                    If gsShowBronForAddress <> "" Then
                        'Indien een item uit een adres wordt aangemaakt
                        gs10Records(giNr10Records) = "10|" + frmInspectie.lblBronIndexAlgemeen.Text + "|" + lsFileName + "|" + lsHeaderFoto + "|" + "0" + "|" + "1" + "|" + "|" + "|" + "|" + gsRALVORIAGeneral.GetField(gs3Records(CInt(gsShowBronForAddress)), 13) + "|"
                    Else
                        'Niet complexe bron: Indien een algemeen item wordt aangemaakt: plakt uit de velden niet een identificatie met het bronadres
                        gs10Records(giNr10Records) = "10|" + frmInspectie.lblBronIndexAlgemeen.Text + "|" + lsFileName + "|" + lsHeaderFoto + "|" + "0" + "|" + "1" + "||"
                    End If
                    FillFotosBron(giNr10Records)
                    frmInspectie.SetControlsBronChange(True, 1)
                ElseIf MyButton.Name = "btnTakePicture" Then
                    ' Each found file overwrites lsRetour, so after a multi-shot session it holds
                    ' the last file name.
                    lsRetour = lsFileName
                ElseIf MyButton.Name = "btnMaakFoto" Then
                    lsRetour = lsFileName
                ElseIf MyButton.Name.ToLower = "btnMaakFotoUitslBep".ToLower Then
                    ' UitslBep collects every file of the session, joined by "|", for example
                    ' "P1_UitslBep.jpg|P1_UitslBep_0001.jpg".
                    If lsRetour <> "" Then
                        lsRetour = lsRetour + "|"
                    End If
                    lsRetour = lsRetour + lsFileName
                End If
            Else
                Exit Do
            End If
        Loop

        Exit Sub
' Error trap for the camera step: marks the failure, logs it when dumping is on, and resumes at
' the next statement.
L0:
            liStatusReturn = 1
            If gbMakeDataDump Then
                ToDump("Error " & Err.Description)
            End If
            Resume Next
    End Sub
    ''' <summary>
    ''' Lets the user pick one image file and copies it into the project folder under a generated
    ''' name. For Ruimte, Bron and Project it registers a gs10Records entry and shows its thumbnail.
    ''' For btnSelectFoto and btnSelectFotoUitslBep it returns the new file name through lsRetour.
    ''' btnSelectFoto needs lvForm.
    ''' </summary>
    Public Sub SelectFotoAll(ByVal MyButton As System.Windows.Forms.Button, ByRef lsRetour As String, Optional ByVal lvForm As MonstersExtraInfoClass = Nothing)
        Dim lsText As String = ""
        Dim lsFileName As String = ""
        Dim lsRecordText As String = ""
        Dim lsHeaderFoto As String = ""
        Dim lsUniekeIndex As String = ""

        ' Ruimte and Bron use their lblRuimteIndexAlgemeen and lblBronIndexAlgemeen index in the
        ' file name; MakeFotoAll uses the tree-view labels there.
        If MyButton.Name = "btnRuimteSelectFoto" Then
            lsText = TEKST(97)
            lsHeaderFoto = TEKST(89) & " " & frmInspectie.txtRuimteNaam.Text
            lsUniekeIndex = frmInspectie.lblRuimteIndexAlgemeen.Text
        ElseIf MyButton.Name = "btnBronSelectFoto" Then
            lsText = TEKST(98)
            lsHeaderFoto = (TEKST(91) & " " & frmInspectie.txtBronNaam.Text).Trim
            lsUniekeIndex = frmInspectie.lblBronIndexAlgemeen.Text
        ElseIf MyButton.Name = "btnProjectSelectFoto" Then
            lsText = TEKST(99)
            lsHeaderFoto = TEKST(93)
            lsUniekeIndex = "0"
        ElseIf MyButton.Name = "btnSelectFoto" Then
            lsText = "Selecteer foto voor monster " & lvForm.lblMonsterHidden.Text
            lsHeaderFoto = "Monster " & lvForm.lblMonsterHidden.Text
            lsUniekeIndex = lvForm.lblUniekeIndex14RecordMonsterVeld19.Text
        ElseIf MyButton.Name = "btnSelectFotoUitslBep" Then
            lsText = "Selecteer foto voor item"
            lsHeaderFoto = TEKST(95)
            lsUniekeIndex = ""
        End If

        Dim liStatusReturn As Int16
        ' Starts in the folder remembered under Last/SelectFotoAll in the ini file, falling back
        ' to gsDirProject when that folder no longer exists.
        Dim gsLastDir As String = IniFileVelsaviaIni.GetString("Last", "SelectFotoAll", gsDirProject)
        If IO.Directory.Exists(gsLastDir) = False Then gsLastDir = gsDirProject
        With frmInspectie.OpenFileDialog1
            .Title = lsText
            .InitialDirectory = gsLastDir
            .FileName = ""
            .CheckFileExists = True
            .Multiselect = False

            .RestoreDirectory = True
            .Filter = TEKST(100) _
            & "|*.PNG;*.BMP;*.DIB;*.WMF;*.ICO;*.WPG;*.JPG;*.CGM;*.EPS;*.TIF;*.PCX;*.GIF;*.PCT;*.ADI;*.PLT;*.DXF;*.CDR;*.HGL;*.HPG;*.PCD;*.PIC;*.TGA;*.SVG"

            ' Cancelling the dialog leaves without copying anything and without touching lsRetour.
            If frmInspectie.OpenFileDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

            Dim lsOriginalFileName As String
            ' The copy keeps the picked file's extension. For example, "C:\pics\a.png" for Ruimte
            ' index 12 in project "P1" becomes "P1_PHOTO_12.png".
            If MyButton.Name = "btnSelectFoto" Then
                lsOriginalFileName = gsProjnaam + "_PHOTOMONSTER_" + lsUniekeIndex + "." + .FileName.Substring(.FileName.LastIndexOf(".") + 1)
            Else
                If MyButton.Name.ToLower = "btnSelectFotoUitslBep".ToLower Then
                    lsOriginalFileName = gsProjnaam + "_UitslBep" + "." + .FileName.Substring(.FileName.LastIndexOf(".") + 1)
                Else
                    lsOriginalFileName = gsProjnaam + "_PHOTO_" + lsUniekeIndex + "." + .FileName.Substring(.FileName.LastIndexOf(".") + 1)
                End If
            End If
            ' Adds "_1", "_2" and so on before the extension until the name is free in the project
            ' folder.
            Dim liNummer As Integer = 0
            Do While File.Exists(gsDirProjectAktueel + lsOriginalFileName)
                liNummer = liNummer + 1
                If MyButton.Name = "btnSelectFoto" Then
                    lsOriginalFileName = gsProjnaam + "_PHOTOMONSTER_" + lsUniekeIndex + "_" + liNummer.ToString + "." + .FileName.Substring(.FileName.LastIndexOf(".") + 1)
                Else
                    If MyButton.Name.ToLower = "btnSelectFotoUitslBep".ToLower Then
                        lsOriginalFileName = gsProjnaam + "_UitslBep" + "_" + liNummer.ToString + "." + .FileName.Substring(.FileName.LastIndexOf(".") + 1)
                    Else
                        lsOriginalFileName = gsProjnaam + "_PHOTO_" + lsUniekeIndex + "_" + liNummer.ToString + "." + .FileName.Substring(.FileName.LastIndexOf(".") + 1)
                    End If
                End If
            Loop

            ' Copies the file as is when gsFotoFileSize is "0"; otherwise
            ' modGraphics.CopyAndResize writes a scaled copy.
            If gsFotoFileSize = "0" Then
                ' Geen schalen
                File.Copy(.FileName, gsDirProjectAktueel + lsOriginalFileName, True)
            Else
                ' Schalen
                modGraphics.CopyAndResize(.FileName, gsDirProjectAktueel + lsOriginalFileName, False)
            End If

            lsRecordText = ""
            lsFileName = lsOriginalFileName
            ' Remembers the picked file's folder, with its trailing backslash, for the next
            ' dialog.
            gsLastDir = .FileName
            gsLastDir = gsLastDir.Substring(0, gsLastDir.LastIndexOf("\") + 1)
            IniFileVelsaviaIni.WriteString("Last", "SelectFotoAll", gsLastDir)
            ' Same record building as MakeFotoAll: save the on-screen state first, append one
            ' record, then render only that record.
            If MyButton.Name = "btnRuimteSelectFoto" Then
                SaveRuimteFotos()
                giNr10Records = giNr10Records + 1
                ReDim Preserve gs10Records(giNr10Records)
                gs10Records(giNr10Records) = "10|" + frmInspectie.lblRuimteIndexAlgemeen.Text + "|" + lsFileName + "|" + lsHeaderFoto + "|" + "0" + "|" + "1" + "||"
                FillFotosRuimte(giNr10Records)
                frmInspectie.SetControlsRuimteChange(True, 0)
            Else
                If MyButton.Name = "btnBronSelectFoto" Then
                    SaveBronFotos(gsShowBronForAddress)
                    giNr10Records = giNr10Records + 1
                    ReDim Preserve gs10Records(giNr10Records)
                    If gsShowBronForAddress <> "" Then
                        'Indien een item uit een adres wordt aangemaakt
                        gs10Records(giNr10Records) = "10|" + frmInspectie.lblBronIndexAlgemeen.Text + "|" + lsFileName + "|" + lsHeaderFoto + "|" + "0" + "|" + "1" + "|" + "|" + "|" + "|" + gsRALVORIAGeneral.GetField(gs3Records(CInt(gsShowBronForAddress)), 13) + "|"
                    Else
                        'Niet complexe bron: Indien een algemeen item wordt aangemaakt: plakt uit de velden niet een identificatie met het bronadres
                        gs10Records(giNr10Records) = "10|" + frmInspectie.lblBronIndexAlgemeen.Text + "|" + lsFileName + "|" + lsHeaderFoto + "|" + "0" + "|" + "1" + "||"
                    End If
                    FillFotosBron(giNr10Records)
                    frmInspectie.SetControlsBronChange(True, 1)
                Else
                    If MyButton.Name = "btnProjectSelectFoto" Then
                        SaveProjectFotos()

                        ' Project photo flag: "1" only when no project record without an address
                        ' link exists yet.
                        Dim lsIndOpnemenAlsProjectFoto As String = "1"
                        If giNr10Records > 0 Then
                            Dim liTeller1 As Integer
                            Dim liTeller2 As Integer
                            liTeller1 = giNr10Records
                            For liTeller2 = 1 To liTeller1
                                If gs10Records(liTeller2).StartsWith("10|0|") = False Then
                                ElseIf gsRALVORIAGeneral.GetField(gs10Records(liTeller2), 10) = "" Then
                                    lsIndOpnemenAlsProjectFoto = "0"
                                    Exit For
                                End If
                            Next
                        End If
                        giNr10Records = giNr10Records + 1
                        ReDim Preserve gs10Records(giNr10Records)
                        gs10Records(giNr10Records) = "10|" + "0" + "|" + lsFileName + "|" + lsHeaderFoto + "|" + lsIndOpnemenAlsProjectFoto + "|" + "1" + "||"
                        FillFotosProject(giNr10Records, Nothing)
                        frmInspectie.SetControlsProjectChange(True, 0)
                    Else
                        ' Monster and UitslBep get the bare copied file name back; registering it
                        ' is left to the caller.
                        If MyButton.Name = "btnSelectFoto" Then
                            lsRetour = lsFileName
                        ElseIf MyButton.Name.ToLower = "btnSelectFotoUitslBep".ToLower Then
                            lsRetour = lsFileName
                        End If
                    End If
                End If
            End If
        End With
        Exit Sub
L0:
        liStatusReturn = 1
        Resume Next
    End Sub
    ''' <summary>
    ''' Hides the on-screen keyboard when a Legenda box loses focus; paired with
    ''' txtThumbLegenda_gotFocus.
    ''' </summary>
    Public Sub txtThumbLegenda_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        HideKeyboard("")
    End Sub
    Public Sub txtThumbLegenda_Keypress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Pipe is the field separator of the stored records, where the Legenda text becomes a
        ' field, so it and "#" are refused at the keyboard.
        If e.KeyChar = "|" Or e.KeyChar = "#" Then
            e.Handled = True
        End If
    End Sub
    Public Sub txtThumbLegenda_gotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowKeyboard("")
    End Sub
    ''' <summary>
    ''' Opens the clicked thumbnail's full image in the configured external editor, waits for the
    ''' editor to exit, then rebuilds that thumbnail's picture and buttons in the same slot and
    ''' panel. If the picture came from a .jht file, the .jht graphic is regenerated from the edited
    ''' image first. Monster and UitslBep rebuilds take their form from gvFormAanroepTemp and
    ''' gvFormAanroepUitslBepTemp.
    ''' </summary>
    Public Sub btnFoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Maakfoto aanroepen
        Dim savedFileName As String = ""
        Dim lvThumb As PictureBox
        Dim lvButtonDel As Button
        Dim lvButtonChange As Button
        Dim lvButtonEdit As Button
        Dim lvButtonRALVORIAMarker As Button
        Dim lbObject As Button
        Dim myObject As PictureBox
        Dim liIndexImage As Integer
        Dim liThumbWidthWerk As Integer
        Dim liThumbHeightWerk As Integer

        Dim myProcess As New ProcessStartInfo
        If gbMakeDataDump Then ToDump("btnFotoClick Start")

        ' The button's Name is its slot number and its Tag is the thumbnail kind, both set in
        ' CreatePictureboxAndButtons.
        lbObject = CType(sender, System.Windows.Forms.Button)
        liIndexImage = CInt(lbObject.Name)

        Dim lsModus As String
        ' The file name is the last path segment of ImageLocation, which may be a thumbnail or a
        ' .jht name and is normalised below. An unrecognised Tag falls through to the project
        ' arrays.
        If lbObject.Tag.ToString.ToLower = "bron" Then
            savedFileName = objThumbBron(liIndexImage).ImageLocation.Substring(objThumbBron(liIndexImage).ImageLocation.LastIndexOf("\") + 1)
            myObject = objThumbBron(liIndexImage)
            lsModus = "Bron"
        ElseIf lbObject.Tag.ToString.ToLower = "ruimte" Then
            savedFileName = objThumbRuimte(liIndexImage).ImageLocation.Substring(objThumbRuimte(liIndexImage).ImageLocation.LastIndexOf("\") + 1)
            myObject = objThumbRuimte(liIndexImage)
            lsModus = "Ruimte"
        Else
            If lbObject.Tag.ToString.ToLower = "monster" Then
                savedFileName = objThumbMonster(liIndexImage).ImageLocation.Substring(objThumbMonster(liIndexImage).ImageLocation.LastIndexOf("\") + 1)
                myObject = objThumbMonster(liIndexImage)
                lsModus = "Monster"
            ElseIf lbObject.Tag.ToString.ToLower = "uitslbep" Then
                savedFileName = objThumbUitslBep(liIndexImage).ImageLocation.Substring(objThumbUitslBep(liIndexImage).ImageLocation.LastIndexOf("\") + 1)
                myObject = objThumbUitslBep(liIndexImage)
                lsModus = "UitslBep"
            Else
                savedFileName = objThumbProject(liIndexImage).ImageLocation.Substring(objThumbProject(liIndexImage).ImageLocation.LastIndexOf("\") + 1)
                myObject = objThumbProject(liIndexImage)
                lsModus = "Project"
            End If
        End If
        If gbMakeDataDump Then ToDump("lsModus=" & lsModus)
        If gbMakeDataDump Then ToDump("lsFile=" & savedFileName)

        Dim liStatusReturn As Int16
        Dim strmStart As System.IO.FileInfo
        Dim dtmIfFileChanged As DateTime
        Dim lsPhotoEditor As String
        Dim lvFormAanroepTemp As MonstersExtraInfoClass
        Dim lvFormAanroepUitslBepTemp As UitsluitingBeperkingAlgemeen

        'Haal eventuele thumbExtension (als _thumb.jpg, _thumb.bmp) uit savedFileName indien gezet.
        Dim lsFileNaamBase2 As String
        Dim lsFileExtensionWork2 As String
        ' Turns a thumbnail name back into the original file. The name is tried as is, then under
        ' the project folder; if neither exists it stays unchanged.
        If gsRALVORIAAlgemeen.FilenameIsThumb(savedFileName, lsFileNaamBase2, lsFileExtensionWork2) Then
            Dim lsCheckSavedfile As String = lsFileNaamBase2 + "." + lsFileExtensionWork2
            If System.IO.File.Exists(lsCheckSavedfile) Then
                savedFileName = lsCheckSavedfile
            Else
                If System.IO.File.Exists(gsDirProjectAktueel + lsCheckSavedfile) Then
                    savedFileName = gsDirProjectAktueel + lsCheckSavedfile
                End If
            End If
        End If

        ' Remembers whether the picture was shown from a .jht file before the name is switched to
        ' the matching image file.
        Dim lbJHTBasis As Boolean = False
        If savedFileName.ToLower.EndsWith(".jht") Then
            lbJHTBasis = True
        End If
        'Vervang eventueel de extensie jht door de bestaande extensie
        savedFileName = FileNameJHT2JPG(savedFileName)
        If gbMakeDataDump Then ToDump("lsFile=" & savedFileName)
        If savedFileName = "ERROR" Then Exit Sub

        Try

            ' Resolves a bare name against the project folder; if the file cannot be found at all,
            ' nothing is opened.
            If Not File.Exists(savedFileName) Then
                If File.Exists(gsDirProjectAktueel + savedFileName) Then
                    savedFileName = gsDirProjectAktueel + savedFileName
                End If
            End If
            If gbMakeDataDump Then ToDump("lsFile B=" & savedFileName)

            If File.Exists(savedFileName) Then
                If gbMakeDataDump Then ToDump("lsFile bestaat")
                ' Editor program from the Directories/EditorPhoto ini setting; the file path is
                ' quoted so paths with spaces reach it as one argument.
                lsPhotoEditor = IniFileVelsaviaIni.GetAppSetting("Directories", "EditorPhoto", "mspaint.exe")
                With myProcess
                    .WindowStyle = ProcessWindowStyle.Normal
                    .FileName = lsPhotoEditor
                    .Arguments = Chr(34) & savedFileName & Chr(34)
                    .WorkingDirectory = gsDirProjectAktueel
                    ' Without the shell, FileName must name an executable that can be found
                    ' directly.
                    .UseShellExecute = False
                End With
                strmStart = New FileInfo(savedFileName)
                dtmIfFileChanged = strmStart.LastWriteTime
                If gbMakeDataDump Then ToDump("Start Editor")
                Dim myProcess2 = Diagnostics.Process.Start(myProcess)
                ' The old PictureBox and its buttons are disposed once the editor has started. The
                ' panel, checkboxes and legend stay, and get a new picture at the same slot below.
                myObject.Dispose()
                ' The form stays hidden until the editor process exits, so the thumbnail cannot be
                ' used while its picture box is disposed.
                frmInspectie.Hide()
                myProcess2.WaitForExit()
                If gbMakeDataDump Then ToDump("Vervolg na Editor")
                frmInspectie.Show()

                If gbMakeDataDump Then ToDump("lbJHTBasis=" + lbJHTBasis.ToString)
                ' For .jht-based photos the marker object rebuilds the .jht next to the edited
                ' image. The .jht name is the image path with its extension replaced.
                If lbJHTBasis Then

                    Dim lvMarker As New RALVORIA_Marker_functions
                    With lvMarker
                        .Activation = "YOUR_MARKER_ACTIVATION_CODE"
                        .DirConfigCentraal = gsDirConfigCentraal 'zonder eindbackslash!!!
                        .Filename = savedFileName.Substring(savedFileName.LastIndexOf("\") + 1)
                        .FilePath = gsDirProjectAktueel
                        If gbMakeDataDump Then
                            .DatadumpFile = gsDirConfig & gsNameLogFile
                        Else
                            .DatadumpFile = ""
                        End If
                        .CreateGraphic(savedFileName, savedFileName.Substring(0, savedFileName.LastIndexOf(".")) + ".jht", "")
                        Dim lsResultMarker As RALVORIA_Marker_functions.ResultRALVORIAGraphicsMarker = .GetResult
                        Try
                            If gbMakeDataDump Then ToDump("lsResultMarker.Result=" + lsResultMarker.Result.ToString)
                            If gbMakeDataDump Then ToDump("lsResultMarker.Message=" + lsResultMarker.Message.ToString)
                            If gbMakeDataDump Then ToDump("lsResultMarker.Errorinfo=" + lsResultMarker.ErrorInfo.ToString)
                        Catch ex As System.Exception

                        End Try
                        ' Only a non-empty result other than "OK" that carries a message is
                        ' reported to the user.
                        If lsResultMarker.Result <> "" And lsResultMarker.Result <> "OK" Then
                            If lsResultMarker.Message <> "" Then
                                MsgBox(lsResultMarker.Message, MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal, "")
                            End If
                        End If
                    End With
                    Try
                        lvMarker = Nothing
                    Catch ex As System.Exception
                        If gbMakeDataDump Then ToDump("Nothing niet mogelijk: " + ex.Message.ToString)
                    End Try

                End If
                'Vervang eventueel de extensie jpg door jht

                savedFileName = FileNameJPG2JHT(savedFileName)
                If gbMakeDataDump Then ToDump("lsFile C=" & savedFileName)

                ' New controls go into the same array slots, so the existing panel, checkboxes and
                ' Legenda box keep working with the same index.
                If lsModus = "Bron" Then
                    objThumbBron(liIndexImage) = New PictureBox
                    lvThumb = objThumbBron(liIndexImage)
                    objThumbBronButtonDel(liIndexImage) = New Button
                    lvButtonDel = objThumbBronButtonDel(liIndexImage)
                    objThumbBronButtonChange(liIndexImage) = New Button
                    lvButtonChange = objThumbBronButtonChange(liIndexImage)
                    objThumbBronButtonEdit(liIndexImage) = New Button
                    lvButtonEdit = objThumbBronButtonEdit(liIndexImage)
                    objThumbBronButtonRALVORIAMarker(liIndexImage) = New Button
                    lvButtonRALVORIAMarker = objThumbBronButtonRALVORIAMarker(liIndexImage)
                ElseIf lsModus = "Monster" Then
                    objThumbMonster(liIndexImage) = New PictureBox
                    lvThumb = objThumbMonster(liIndexImage)
                    objThumbMonsterButtonDel(liIndexImage) = New Button
                    lvButtonDel = objThumbMonsterButtonDel(liIndexImage)
                    objThumbMonsterButtonEdit(liIndexImage) = New Button
                    lvButtonEdit = objThumbMonsterButtonEdit(liIndexImage)
                    lvFormAanroepTemp = gvFormAanroepTemp
                    objThumbMonsterButtonRALVORIAMarker(liIndexImage) = New Button
                    lvButtonRALVORIAMarker = objThumbMonsterButtonRALVORIAMarker(liIndexImage)
                ElseIf lsModus = "UitslBep" Then
                    objThumbUitslBep(liIndexImage) = New PictureBox
                    lvThumb = objThumbUitslBep(liIndexImage)
                    objThumbUitslBepButtonDel(liIndexImage) = New Button
                    lvButtonDel = objThumbUitslBepButtonDel(liIndexImage)
                    objThumbUitslBepButtonEdit(liIndexImage) = New Button
                    lvButtonEdit = objThumbUitslBepButtonEdit(liIndexImage)
                    lvFormAanroepUitslBepTemp = gvFormAanroepUitslBepTemp
                    objThumbUitslBepButtonRALVORIAMarker(liIndexImage) = New Button
                    lvButtonRALVORIAMarker = objThumbUitslBepButtonRALVORIAMarker(liIndexImage)
                ElseIf lsModus = "Ruimte" Then
                    objThumbRuimte(liIndexImage) = New PictureBox
                    lvThumb = objThumbRuimte(liIndexImage)
                    objThumbRuimteButtonDel(liIndexImage) = New Button
                    lvButtonDel = objThumbRuimteButtonDel(liIndexImage)
                    objThumbRuimteButtonChange(liIndexImage) = New Button
                    lvButtonChange = objThumbRuimteButtonChange(liIndexImage)
                    objThumbRuimteButtonEdit(liIndexImage) = New Button
                    lvButtonEdit = objThumbRuimteButtonEdit(liIndexImage)
                    objThumbRuimteButtonRALVORIAMarker(liIndexImage) = New Button
                    lvButtonRALVORIAMarker = objThumbRuimteButtonRALVORIAMarker(liIndexImage)
                Else
                    objThumbProject(liIndexImage) = New PictureBox
                    lvThumb = objThumbProject(liIndexImage)
                    objThumbProjectButtonDel(liIndexImage) = New Button
                    lvButtonDel = objThumbProjectButtonDel(liIndexImage)
                    objThumbProjectButtonChange(liIndexImage) = New Button
                    lvButtonChange = objThumbProjectButtonChange(liIndexImage)
                    objThumbProjectButtonEdit(liIndexImage) = New Button
                    lvButtonEdit = objThumbProjectButtonEdit(liIndexImage)
                    objThumbProjectButtonRALVORIAMarker(liIndexImage) = New Button
                    lvButtonRALVORIAMarker = objThumbProjectButtonRALVORIAMarker(liIndexImage)
                End If
                Dim lsFileThumb As String
                ' Uses the regenerated thumbnail file when one can be made.
                If gsRALVORIAAlgemeen.CreateThumbOfPicture(savedFileName, True, lsFileThumb, gsDirProjectAktueel) Then
                    savedFileName = lsFileThumb
                End If

                If gbMakeDataDump Then ToDump("Call CreateOPictureBoxAndButtons")
                If CreatePictureboxAndButtons(lsModus, savedFileName, liIndexImage, liThumbWidthWerk, liThumbHeightWerk, lvThumb, lvButtonDel, lvButtonChange, lvButtonRALVORIAMarker, lvButtonEdit, lvFormAanroepTemp, lvFormAanroepUitslBepTemp) = False Then
                    'Module verlaten
                    Exit Sub
                End If

                ' The rebuilt picture is added to the slot's existing panel; its location inside
                ' the panel comes from CreatePictureboxAndButtons.
                If lsModus = "Bron" Then
                    objThumbBronPnl(liIndexImage).Controls.Add(lvThumb)
                ElseIf lsModus = "Monster" Then
                    objThumbMonsterPnl(liIndexImage).Controls.Add(lvThumb)
                ElseIf lsModus.ToLower = "uitslbep" Then
                    objThumbUitslBepPnl(liIndexImage).Controls.Add(lvThumb)
                ElseIf lsModus = "Ruimte" Then
                    objThumbRuimtePnl(liIndexImage).Controls.Add(lvThumb)
                Else
                    objThumbProjectPnl(liIndexImage).Controls.Add(lvThumb)
                End If
                If gbMakeDataDump Then ToDump("Vervolg A")

            End If

        Catch ex As System.Exception
            ' Any failure from the editor start onward ends up here and is reported in a message
            ' box.
            MsgBox("Document kan niet getoond worden: " + ex.Message, MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal, gsSoftwareNaam)
            If gbMakeDataDump Then ToDump("Document kan niet getoond worden: " + ex.Message)
        End Try
        If gbMakeDataDump Then ToDump("btnFotoClick Einde")

    End Sub
    ''' <summary>
    ''' Opens the clicked thumbnail's image in the marker editor of the graphics marker component,
    ''' then rebuilds the picture and buttons in the same slot. This follows the same path as
    ''' btnFoto_Click, but without an external process and without the surrounding Try.
    ''' </summary>
    Public Sub btnFotoEditRALVORIAMarker_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim savedFileName As String = ""
        Dim lvThumb As PictureBox
        Dim lvButtonDel As Button
        Dim lvButtonChange As Button
        Dim lvButtonEdit As Button
        Dim lvButtonRALVORIAMarker As Button
        Dim lbObject As Button
        Dim myObject As PictureBox
        Dim liIndexImage As Integer
        Dim liThumbWidthWerk As Integer
        Dim liThumbHeightWerk As Integer

        lbObject = CType(sender, System.Windows.Forms.Button)
        liIndexImage = CInt(lbObject.Name)

        Dim lsModus As String
        Dim liIndexBevestigdemonster As Integer
        If lbObject.Tag.ToString.ToLower = "bron" Then
            savedFileName = objThumbBron(liIndexImage).ImageLocation.Substring(objThumbBron(liIndexImage).ImageLocation.LastIndexOf("\") + 1)
            myObject = objThumbBron(liIndexImage)
            lsModus = "Bron"
        ElseIf lbObject.Tag.ToString.ToLower = "ruimte" Then
            savedFileName = objThumbRuimte(liIndexImage).ImageLocation.Substring(objThumbRuimte(liIndexImage).ImageLocation.LastIndexOf("\") + 1)
            myObject = objThumbRuimte(liIndexImage)
            lsModus = "Ruimte"
        Else
            If lbObject.Tag.ToString.ToLower = "monster" Then
                savedFileName = objThumbMonster(liIndexImage).ImageLocation.Substring(objThumbMonster(liIndexImage).ImageLocation.LastIndexOf("\") + 1)
                myObject = objThumbMonster(liIndexImage)
                lsModus = "Monster"
            ElseIf lbObject.Tag.ToString.ToLower = "uitslbep" Then
                savedFileName = objThumbUitslBep(liIndexImage).ImageLocation.Substring(objThumbUitslBep(liIndexImage).ImageLocation.LastIndexOf("\") + 1)
                myObject = objThumbUitslBep(liIndexImage)
                lsModus = "UitslBep"
            Else
                savedFileName = objThumbProject(liIndexImage).ImageLocation.Substring(objThumbProject(liIndexImage).ImageLocation.LastIndexOf("\") + 1)
                myObject = objThumbProject(liIndexImage)
                lsModus = "Project"
            End If
        End If


        Dim strmStart As System.IO.FileInfo
        Dim dtmIfFileChanged As DateTime
        Dim lvFormAanroepTemp As MonstersExtraInfoClass
        Dim lvFormAanroepUitslBepTemp As UitsluitingBeperkingAlgemeen
        'Haal eventuele thumbExtension (als _thumb.jpg, _thumb.bmp) uit savedFileName indien gezet.
        Dim lsFileNaamBase2 As String
        Dim lsFileExtensionWork2 As String
        If gsRALVORIAAlgemeen.FilenameIsThumb(savedFileName, lsFileNaamBase2, lsFileExtensionWork2) Then
            Dim lsCheckSavedfile As String = lsFileNaamBase2 + "." + lsFileExtensionWork2
            If System.IO.File.Exists(lsCheckSavedfile) Then
                savedFileName = lsCheckSavedfile
            Else
                If System.IO.File.Exists(gsDirProjectAktueel + lsCheckSavedfile) Then
                    savedFileName = gsDirProjectAktueel + lsCheckSavedfile
                End If
            End If
        End If
        'Vervang eventueel de extensie jht door de bestaande extensie
        savedFileName = FileNameJHT2JPG(savedFileName)
        If savedFileName = "ERROR" Then Exit Sub
        If Not File.Exists(savedFileName) Then
            If File.Exists(gsDirProjectAktueel + savedFileName) Then
                savedFileName = gsDirProjectAktueel + savedFileName
            End If
        End If
        If File.Exists(savedFileName) Then

            ' The marker object receives the full image path as Filename and the project folder as
            ' FilePath.
            Dim lvMarker As New RALVORIA_Marker_functions
            Dim lsResultObject As String
            With lvMarker
                .Activation = "YOUR_MARKER_ACTIVATION_CODE"
                .DirConfigCentraal = gsDirConfigCentraal
                .Filename = savedFileName
                .FilePath = gsDirProjectAktueel
                If gbMakeDataDump Then
                    .DatadumpFile = gsDirConfig & gsNameLogFile
                Else
                    .DatadumpFile = ""
                End If
                ' Context shown in the marker editor: the project code always. Bron also gets its
                ' name and number. Monster gets the Bron number and gsRALVORIAMarkerMonstercode.
                ' Ruimte gets its name. Project and UitslBep get nothing beyond the project code.
                .Bronnaam = ""
                .Bronnummer = ""
                .Ruimtenaam = ""
                .Monstercode = ""
                .Projectcode = gsProjnaam
                If lsModus = "Bron" Then
                    .Bronnaam = frmInspectie.txtBronNaam.Text
                    .Bronnummer = frmInspectie.txtBronBronnummer.Text
                ElseIf lsModus = "Monster" Then
                    .Bronnummer = frmInspectie.txtBronBronnummer.Text
                    .Monstercode = gsRALVORIAMarkerMonstercode
                ElseIf lsModus = "Ruimte" Then
                    .Ruimtenaam = frmInspectie.txtRuimteNaam.Text
                End If
                .ToonKeyboardDynamisch = gsToonKeyboardDynamisch
                .DirTabTipKeyboard = gsDirTabTipKeyboard
                ' Passes the index of the screen frmInspectie is on, so the editor opens on the
                ' same screen.
                .StartupScreenIndex = gsRALVORIAGeneral.StartUpPositionFormGetIndex(frmInspectie)

                .EditGraphic()

                Dim lsResultMarker As RALVORIA_Marker_functions.ResultRALVORIAGraphicsMarker = .GetResult
                If lsResultMarker.Result <> "" And lsResultMarker.Result <> "OK" Then
                    If lsResultMarker.Message <> "" Then
                        MsgBox(lsResultMarker.Message, MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal, "")
                    End If
                End If

            End With
            Try
                lvMarker = Nothing
            Catch ex As System.Exception

            End Try


            ' After editing, the thumbnail is rebuilt from the .jht file when one exists beside
            ' the image.
            savedFileName = FileNameJPG2JHT(savedFileName)
            If Not File.Exists(savedFileName) Then
                If File.Exists(gsDirProjectAktueel + savedFileName) Then
                    savedFileName = gsDirProjectAktueel + savedFileName
                End If
            End If

            strmStart = New FileInfo(savedFileName)
            dtmIfFileChanged = strmStart.LastWriteTime
            ' Disposing the old picture box also disposes the buttons placed on it; any error is
            ' ignored.
            Try
                myObject.Dispose()
            Catch ex As Exception

            End Try

            If lsModus = "Bron" Then
                objThumbBron(liIndexImage) = New PictureBox
                lvThumb = objThumbBron(liIndexImage)
                objThumbBronButtonDel(liIndexImage) = New Button
                lvButtonDel = objThumbBronButtonDel(liIndexImage)
                objThumbBronButtonChange(liIndexImage) = New Button
                lvButtonChange = objThumbBronButtonChange(liIndexImage)
                objThumbBronButtonEdit(liIndexImage) = New Button
                lvButtonEdit = objThumbBronButtonEdit(liIndexImage)
                objThumbBronButtonRALVORIAMarker(liIndexImage) = New Button
                lvButtonRALVORIAMarker = objThumbBronButtonRALVORIAMarker(liIndexImage)
            ElseIf lsModus = "Monster" Then
                objThumbMonster(liIndexImage) = New PictureBox
                lvThumb = objThumbMonster(liIndexImage)
                objThumbMonsterButtonDel(liIndexImage) = New Button
                lvButtonDel = objThumbMonsterButtonDel(liIndexImage)
                objThumbMonsterButtonEdit(liIndexImage) = New Button
                lvButtonEdit = objThumbMonsterButtonEdit(liIndexImage)
                lvFormAanroepTemp = gvFormAanroepTemp
                objThumbMonsterButtonRALVORIAMarker(liIndexImage) = New Button
                lvButtonRALVORIAMarker = objThumbMonsterButtonRALVORIAMarker(liIndexImage)
            ElseIf lsModus = "UitslBep" Then
                objThumbUitslBep(liIndexImage) = New PictureBox
                lvThumb = objThumbUitslBep(liIndexImage)
                objThumbUitslBepButtonDel(liIndexImage) = New Button
                lvButtonDel = objThumbUitslBepButtonDel(liIndexImage)
                objThumbUitslBepButtonEdit(liIndexImage) = New Button
                lvButtonEdit = objThumbUitslBepButtonEdit(liIndexImage)
                lvFormAanroepUitslBepTemp = gvFormAanroepUitslBepTemp
                objThumbUitslBepButtonRALVORIAMarker(liIndexImage) = New Button
                lvButtonRALVORIAMarker = objThumbUitslBepButtonRALVORIAMarker(liIndexImage)
            ElseIf lsModus = "Ruimte" Then
                objThumbRuimte(liIndexImage) = New PictureBox
                lvThumb = objThumbRuimte(liIndexImage)
                objThumbRuimteButtonDel(liIndexImage) = New Button
                lvButtonDel = objThumbRuimteButtonDel(liIndexImage)
                objThumbRuimteButtonChange(liIndexImage) = New Button
                lvButtonChange = objThumbRuimteButtonChange(liIndexImage)
                objThumbRuimteButtonEdit(liIndexImage) = New Button
                lvButtonEdit = objThumbRuimteButtonEdit(liIndexImage)
                objThumbRuimteButtonRALVORIAMarker(liIndexImage) = New Button
                lvButtonRALVORIAMarker = objThumbRuimteButtonRALVORIAMarker(liIndexImage)
            Else
                objThumbProject(liIndexImage) = New PictureBox
                lvThumb = objThumbProject(liIndexImage)
                objThumbProjectButtonDel(liIndexImage) = New Button
                lvButtonDel = objThumbProjectButtonDel(liIndexImage)
                objThumbProjectButtonChange(liIndexImage) = New Button
                lvButtonChange = objThumbProjectButtonChange(liIndexImage)
                objThumbProjectButtonEdit(liIndexImage) = New Button
                lvButtonEdit = objThumbProjectButtonEdit(liIndexImage)
                objThumbProjectButtonRALVORIAMarker(liIndexImage) = New Button
                lvButtonRALVORIAMarker = objThumbProjectButtonRALVORIAMarker(liIndexImage)
            End If
            Dim lsFileThumb As String
            lsFileThumb = ""
            ' Uses a regenerated thumbnail file when one can be made, as btnFoto_Click does.
            If gsRALVORIAAlgemeen.CreateThumbOfPicture(savedFileName, True, lsFileThumb, gsDirProjectAktueel) Then
                savedFileName = lsFileThumb
            End If

            If CreatePictureboxAndButtons(lsModus, _
                                          savedFileName, _
                                          liIndexImage, _
                                          liThumbWidthWerk, _
                                          liThumbHeightWerk, _
                                          lvThumb, _
                                          lvButtonDel, _
                                          lvButtonChange, _
                                          lvButtonRALVORIAMarker, _
                                          lvButtonEdit, _
                                          lvFormAanroepTemp, _
                                          lvFormAanroepUitslBepTemp) = False Then
                'Module verlaten
                Exit Sub
            End If

            If lsModus = "Bron" Then
                objThumbBronPnl(liIndexImage).Controls.Add(lvThumb)
            ElseIf lsModus = "Monster" Then
                objThumbMonsterPnl(liIndexImage).Controls.Add(lvThumb)
            ElseIf lsModus = "Ruimte" Then
                objThumbRuimtePnl(liIndexImage).Controls.Add(lvThumb)
            ElseIf lsModus = "UitslBep" Then
                objThumbUitslBepPnl(liIndexImage).Controls.Add(lvThumb)
            Else
                objThumbProjectPnl(liIndexImage).Controls.Add(lvThumb)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Rewrites gs10Records so the project part matches the project strip on screen. The resulting
    ''' order is: project photos in screen order, then project records with an address link (field
    ''' 10 not empty), then all other records. Must run before a new project record is appended, so
    ''' Legenda and checkbox edits are not lost.
    ''' </summary>
    Public Sub SaveProjectFotos()
        '=======================================
        '=======================================
        'Project-fotos
        '=======================================
        '=======================================
        'Eerst ALLE niet-projectfoto's in tijdelijke table zetten
        Dim liNrTemp As Integer = 0
        Dim lsLijnenTemp(liNrTemp) As String
        ' Keeps aside project records with an address link first, then every non-project record;
        ' project records without a link are dropped here and rebuilt from the panels.
        If giNr10Records > 0 Then
            Dim liTeller1 As Integer
            Dim liTeller2 As Integer
            liTeller1 = giNr10Records
            For liTeller2 = 1 To liTeller1
                If gs10Records(liTeller2).StartsWith("10|0|") = True Then
                    If gsRALVORIAGeneral.GetField(gs10Records(liTeller2), 10) <> "" Then
                        liNrTemp = liNrTemp + 1
                        ReDim Preserve lsLijnenTemp(liNrTemp)
                        lsLijnenTemp(liNrTemp) = gs10Records(liTeller2)
                    End If
                End If
            Next
            For liTeller2 = 1 To liTeller1
                If gs10Records(liTeller2).StartsWith("10|0|") = False Then
                    liNrTemp = liNrTemp + 1
                    ReDim Preserve lsLijnenTemp(liNrTemp)
                    lsLijnenTemp(liNrTemp) = gs10Records(liTeller2)
                End If
            Next
        End If
        ' The record array restarts empty; element 0 is never used, so records run from 1 to
        ' giNr10Records.
        giNr10Records = 0
        Dim lbSelectedIsProjectFoto As Boolean = False
        ReDim gs10Records(giNr10Records)

        Dim lvPanel As Panel

        Dim lvThumb As PictureBox
        Dim lvThumbButtonEdit As Button
        Dim lvThumbButtonDel As Button
        Dim lvThumbButtonChange As Button
        Dim lvThumbButtonRALVORIAMarker As Button
        Dim lvCheckInRapport As CheckBox
        Dim lvCheckProjectFoto As CheckBox
        Dim lvLegenda As TextBox
        Dim lvLabelEnriaID As Label
        Dim liNrThumbBron As Integer
        Dim liNrThumbWork As Integer
        Dim liNrThumbRuimte As Integer
        Dim liNrControls As Integer
        Dim liNrChildren As Integer
        Dim lsIndexWork As String
        Dim eenflowpanel As Control

        Dim lsRecordWork As String
        Dim lsFileNaamBase2 As String
        Dim lsFileExtensionWork2 As String

        'Hier aangekomen, is de variabele lsLijnenTemp gevuld met de niet-projectfoto's
        'Vul nu gs10Records met projectfoto's
        If frmInspectie.flowpanelProject.Controls.Count > 0 Then
            For liNrThumbBron = 1 To frmInspectie.flowpanelProject.Controls.Count
                For liNrThumbWork = 1 To frmInspectie.flowpanelProject.Controls.Count
                    ' The slot number is read from the panel name after the last underscore, for
                    ' example "panel_7" gives 7.
                    lsIndexWork = frmInspectie.flowpanelProject.Controls.Item(liNrThumbWork - 1).Name.Substring(frmInspectie.flowpanelProject.Controls.Item(liNrThumbWork - 1).Name.LastIndexOf("_") + 1)
                    liNrThumbRuimte = CInt(lsIndexWork)

                    eenflowpanel = objThumbProjectPnl(liNrThumbRuimte)
                    liNrChildren = frmInspectie.flowpanelProject.Controls.GetChildIndex(eenflowpanel)
                    If liNrChildren + 1 = liNrThumbBron Then
                        lsRecordWork = "10|0|"
                        Dim savedFileName As String
                        savedFileName = objThumbProject(liNrThumbRuimte).ImageLocation.Substring(objThumbProject(liNrThumbRuimte).ImageLocation.LastIndexOf("\") + 1)
                        ' Stores the original file name: a thumbnail suffix is removed and a .jht
                        ' name is mapped back to its image file, always without a folder.
                        If gsRALVORIAAlgemeen.FilenameIsThumb(savedFileName, lsFileNaamBase2, lsFileExtensionWork2) Then
                            savedFileName = lsFileNaamBase2 + "." + lsFileExtensionWork2
                        End If
                        savedFileName = FileNameJHT2JPG(savedFileName)
                        lsRecordWork = lsRecordWork + savedFileName + "|"
                        lsRecordWork = lsRecordWork + objThumbProjectLegenda(liNrThumbRuimte).Text + "|"
                        ' Only the first checked ProjectFoto box in screen order keeps "1"; later
                        ' checked ones are written as "0".
                        If objThumbProjectCheckProjectFoto(liNrThumbRuimte).Checked = True _
                            And lbSelectedIsProjectFoto = False Then
                            lsRecordWork = lsRecordWork + "1" + "|"
                            lbSelectedIsProjectFoto = True
                        Else
                            lsRecordWork = lsRecordWork + "0" + "|"
                        End If
                        If objThumbProjectCheckInRapport(liNrThumbRuimte).Checked = False Then
                            lsRecordWork = lsRecordWork + "0" + "|"
                        Else
                            lsRecordWork = lsRecordWork + "1" + "|"
                        End If
                        ' Field 7 is restored from the hidden label; fields 8 onward are not
                        ' written for project records.
                        lsRecordWork = lsRecordWork + objThumbProjectLabelEnriaID(liNrThumbRuimte).Text + "|"
                        giNr10Records = giNr10Records + 1
                        ReDim Preserve gs10Records(giNr10Records)
                        gs10Records(giNr10Records) = lsRecordWork
                        Exit For
                    End If
                Next
            Next
        End If
        ' The set-aside records are appended after the rebuilt project photos.
        If liNrTemp > 0 Then
            For liNrThumbWork = 1 To liNrTemp
                giNr10Records = giNr10Records + 1
                ReDim Preserve gs10Records(giNr10Records)
                gs10Records(giNr10Records) = lsLijnenTemp(liNrThumbWork)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Shows project photos from gs10Records in flowpanelProject. With liShow = -1 it clears the
    ''' strip and slot arrays and shows every project record. With a record index it appends a
    ''' thumbnail for that one record only, clamped to the last record, after a single pass through
    ''' the loop. A record qualifies when it starts with "10|0|", has an empty field 10 and a
    ''' non-empty file name.
    ''' </summary>
    Public Sub FillFotosProject(ByVal liShow As Integer, ByRef lvVoortgang As Voortgang)
        ' Full reset: every project array becomes a single unused element 0 and the strip is
        ' emptied.
        If liShow = -1 Then
            giNrobjThumbProject = 0
            ReDim objThumbProject(giNrobjThumbProject)
            ReDim objThumbProjectButtonDel(giNrobjThumbProject)
            ReDim objThumbProjectPnl(giNrobjThumbProject)
            ReDim objThumbProjectCheckInRapport(giNrobjThumbProject)
            ReDim objThumbProjectLegenda(giNrobjThumbProject)
            ReDim objThumbProjectButtonChange(giNrobjThumbProject)
            ReDim objThumbProjectCheckProjectFoto(giNrobjThumbProject)
            ReDim objThumbProjectLabelEnriaID(giNrobjThumbProject)
            ReDim objThumbProjectButtonRALVORIAMarker(giNrobjThumbProject)

            '-------------------------
            '-------------------------
            frmInspectie.flowpanelProject.Controls.Clear()
            frmInspectie.flowpanelProject.BorderStyle = BorderStyle.None
        End If
        If giNr10Records > 0 Then
            Dim liTeller As Integer
            For liTeller = 1 To giNr10Records
                ' In single-record mode the loop variable jumps to that record, and the Exit For
                ' at the bottom makes this the only pass.
                If liShow > -1 Then
                    liTeller = liShow
                    If liTeller > giNr10Records Then
                        liTeller = giNr10Records
                    End If
                End If
                ' Progress is reported only for more than 50 records, with a 50 ms pause per
                ' record. For example, 120 records add at least 6 seconds.
                If giNr10Records > 50 Then
                    If IsNothing(lvVoortgang) = False Then
                        If gsVoortgangOpenenProject = "1" Then
                            AddVoortgang(TEKST(3156) & " " & liTeller & " " & TEKST(3157) & " " & giNr10Records, lvVoortgang)
                            System.Threading.Thread.Sleep(50)
                        End If
                    End If
                End If

                If gs10Records(liTeller).StartsWith("10|0|") = True Then
                    If gsRALVORIAGeneral.GetField(gs10Records(liTeller), 10) = "" Then
                        Dim lsFileThumb As String = GetField(gs10Records(liTeller), 3)
                        If lsFileThumb <> "" Then
                            If lsFileThumb.IndexOf("\") = -1 Then
                                lsFileThumb = gsDirProjectAktueel + lsFileThumb
                            End If
                            ' Recomputes the highest slot from the array length before adding, so
                            ' a single-record call after earlier fills continues numbering past
                            ' the existing slots.
                            If IsNothing(objThumbProject) = False Then   '0.2
                                'Als hij leeg is, een exception genereren, die gevangen wordt
                                On Error Resume Next
                                giNrobjThumbProject = objThumbProject.Count - 1 '0.2
                                On Error GoTo 0
                            End If
                            giNrobjThumbProject = giNrobjThumbProject + 1 '0.2
                            ReDim Preserve objThumbProject(giNrobjThumbProject)
                            ReDim Preserve objThumbProjectButtonDel(giNrobjThumbProject)
                            ReDim Preserve objThumbProjectPnl(giNrobjThumbProject)
                            ReDim Preserve objThumbProjectCheckInRapport(giNrobjThumbProject)
                            ReDim Preserve objThumbProjectLegenda(giNrobjThumbProject)
                            ReDim Preserve objThumbProjectButtonChange(giNrobjThumbProject)
                            ReDim Preserve objThumbProjectCheckProjectFoto(giNrobjThumbProject)
                            ReDim Preserve objThumbProjectButtonEdit(giNrobjThumbProject)
                            ReDim Preserve objThumbProjectLabelEnriaID(giNrobjThumbProject)
                            ReDim Preserve objThumbProjectButtonRALVORIAMarker(giNrobjThumbProject)
                            With frmInspectie
                                ' Record fields passed on: 6 is InRapport, 4 is the Legenda text,
                                ' 5 is the ProjectFoto flag, 7 goes into the hidden label.
                                AddThumbNail("Project", _
                                            giNrobjThumbProject, _
                                            .flowpanelProject, _
                                            lsFileThumb, _
                                            GetField(gs10Records(liTeller), 6), _
                                            GetField(gs10Records(liTeller), 4), _
                                            GetField(gs10Records(liTeller), 5), _
                                            objThumbProjectPnl(giNrobjThumbProject), _
                                            objThumbProject(giNrobjThumbProject), _
                                            objThumbProjectButtonDel(giNrobjThumbProject), _
                                            objThumbProjectButtonChange(giNrobjThumbProject), _
                                            objThumbProjectButtonRALVORIAMarker(giNrobjThumbProject), _
                                            objThumbProjectCheckInRapport(giNrobjThumbProject), _
                                            objThumbProjectCheckProjectFoto(giNrobjThumbProject), _
                                            objThumbProjectLegenda(giNrobjThumbProject), _
                                            objThumbProjectButtonEdit(giNrobjThumbProject), _
                                            objThumbProjectLabelEnriaID(giNrobjThumbProject), _
                                            GetField(gs10Records(liTeller), 7))
                            End With
                        End If
                    End If
                End If
                If liShow > -1 Then
                    Exit For
                End If
            Next
        End If
        If giNr10Records > 50 Then
            If IsNothing(lvVoortgang) = False Then
                If gsVoortgangOpenenProject = "1" Then
                    AddVoortgang(TEKST(2871), lvVoortgang)
                    System.Threading.Thread.Sleep(50)
                End If
            End If
        End If
        'Indien geen fotos, de knop maakfoto op zelfde punt laten staan
        If giNrobjThumbProject = 0 Then
            frmInspectie.btnProjectSelectFoto.Top = frmInspectie.lblProjectAfbeelding.Top + 10
            frmInspectie.btnProjectSelectFoto.BringToFront()
            frmInspectie.btnProjectMaakFoto.Top = frmInspectie.btnProjectSelectFoto.Top
            frmInspectie.btnProjectMaakFoto.BringToFront()
            On Error Resume Next
            frmInspectie.flowpanelProject.Visible = False
            On Error GoTo 0
        Else
            frmInspectie.btnProjectSelectFoto.Top = frmInspectie.flowpanelProject.Top + frmInspectie.flowpanelProject.Height + 10
            frmInspectie.btnProjectMaakFoto.Top = frmInspectie.btnProjectSelectFoto.Top
        End If
        ' The camera button follows gbCameraAvailable whatever the number of photos.
        frmInspectie.btnProjectMaakFoto.Enabled = gbCameraAvailable
    End Sub
    ''' <summary>
    ''' Returns immediately without doing anything.
    ''' </summary>
    Public Sub btnThumbProjectChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Fotos van een project veranderen
        Exit Sub
    End Sub
    ''' <summary>
    ''' Copies the edited Legenda text to every selected project panel, then marks the project as
    ''' changed. The guard flag is set while copying, so the TextChanged events raised by the copies
    ''' return at once instead of copying again.
    ''' </summary>
    Public Sub txtThumbProjectLegenda_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If gbNietReagerenMultiSelectFlowPanel = True Then
            Exit Sub
        End If
        Dim liTeller1 As Integer
        Dim liTeller2 As Integer
        Dim licontrol As Integer
        Dim liindCheckInRAppoort As Boolean
        Dim lsTekst As String
        Dim licontrols As Integer
        Dim oTextbox As System.Windows.Forms.TextBox
        Dim myObject As Object
        Dim llbSelectedIndexes() As Integer

        ' The selected panels come back as child indexes of flowpanelProject, matched against
        ' gsRALVORIAAlgemeen.BackColorSelectedPanel. Nothing or an empty list means only the edited box
        ' changes.
        gsRALVORIAGeneral.FlowLayoutPanelGetSelectedItems(frmInspectie.flowpanelProject, llbSelectedIndexes, gsRALVORIAAlgemeen.BackColorSelectedPanel)
        If IsNothing(llbSelectedIndexes) = False Then
            If llbSelectedIndexes.Count > 0 Then
                oTextbox = sender
                lsTekst = oTextbox.Text
                ' Set before writing to the other boxes and cleared after the loop; if it stayed
                ' True, later edits would stop propagating.
                gbNietReagerenMultiSelectFlowPanel = True
                For liTeller1 = 0 To llbSelectedIndexes.Count - 1
                    Try
                        Dim lvPanel As Panel = Nothing
                        lvPanel = frmInspectie.flowpanelProject.Controls.Item(llbSelectedIndexes(liTeller1))
                        licontrols = lvPanel.Controls.Count - 1
                        For licontrol = 0 To licontrols
                            ' Identifies the Legenda box by its "LEGENDA" tag, ignoring children
                            ' without a Tag; only the first match in each panel is changed.
                            If IsNothing(lvPanel.Controls.Item(licontrol).Tag) = False Then
                                If lvPanel.Controls.Item(licontrol).Tag.ToString.ToLower = "legenda" Then
                                    Dim lvTextbox As TextBox
                                    lvTextbox = CType(lvPanel.Controls.Item(licontrol), System.Windows.Forms.TextBox)
                                    lvTextbox.Text = lsTekst
                                    Exit For
                                End If
                            End If
                        Next
                    Catch ex As System.Exception
                    End Try
                Next
                gbNietReagerenMultiSelectFlowPanel = False
            End If
        End If
        ' Runs whether or not anything was selected, so a single edit also marks the project as
        ' changed.
        frmInspectie.SetControlsProjectChange(True, 0)
    End Sub
    ''' <summary>
    ''' Copies the InRapport state of the clicked box to every selected project panel under the same
    ''' guard flag, then marks the project as changed.
    ''' </summary>
    Public Sub chkThumbProjectInRapport_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If gbNietReagerenMultiSelectFlowPanel = True Then
            Exit Sub
        End If
        Dim liTeller1 As Integer
        Dim liTeller2 As Integer
        Dim licontrol As Integer
        Dim liindCheckInRAppoort As Boolean
        Dim licontrols As Integer
        Dim oCheckbox As System.Windows.Forms.CheckBox
        Dim myObject As Object
        Dim llbSelectedIndexes() As Integer

        gsRALVORIAGeneral.FlowLayoutPanelGetSelectedItems(frmInspectie.flowpanelProject, llbSelectedIndexes, gsRALVORIAAlgemeen.BackColorSelectedPanel)
        If IsNothing(llbSelectedIndexes) = False Then
            If llbSelectedIndexes.Count > 0 Then
                oCheckbox = sender
                liindCheckInRAppoort = oCheckbox.Checked
                gbNietReagerenMultiSelectFlowPanel = True
                For liTeller1 = 0 To llbSelectedIndexes.Count - 1
                    Try
                        Dim lvPanel As Panel = Nothing
                        lvPanel = frmInspectie.flowpanelProject.Controls.Item(llbSelectedIndexes(liTeller1))
                        licontrols = lvPanel.Controls.Count - 1
                        For licontrol = 0 To licontrols
                            ' Finds the InRapport checkbox by its caption, compared without regard
                            ' to case with TEKSTEN(83).
                            If lvPanel.Controls.Item(licontrol).Text.ToLower = TEKSTEN(83).ToLower Then
                                Dim lvChkbox As CheckBox
                                lvChkbox = CType(lvPanel.Controls.Item(licontrol), System.Windows.Forms.CheckBox)
                                lvChkbox.Checked = liindCheckInRAppoort
                                Exit For
                            End If
                        Next
                    Catch ex As System.Exception
                    End Try
                Next
                gbNietReagerenMultiSelectFlowPanel = False
            End If
        End If
        frmInspectie.SetControlsProjectChange(True, 0)
    End Sub
    ''' <summary>
    ''' A ProjectFoto change only marks the project as changed; which photo keeps the flag is
    ''' decided in SaveProjectFotos.
    ''' </summary>
    Public Sub chkThumbProjectProjectfoto_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        frmInspectie.SetControlsProjectChange(True, 0)
    End Sub
    ''' <summary>
    ''' After a Yes confirmation, removes the clicked project photo's record from gs10Records and
    ''' disposes its panel. The image file itself is left in place. The slot's array entries keep
    ''' their index, so the other thumbnails' Names stay valid.
    ''' </summary>
    Public Sub btnThumbProjectDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim SavedObjectName As Integer
        Dim lbObject As Button
        Dim SavedObjectIndex As String
        Dim lsRecordOnderz As String
        Dim lsFile As String

        If MsgBox(TEKST(3023), MsgBoxStyle.Question + MsgBoxStyle.YesNo, gsSoftwareNaam) = MsgBoxResult.No Then
            Exit Sub
        End If
        lbObject = CType(sender, System.Windows.Forms.Button)
        SavedObjectName = CInt(lbObject.Name)

        ' Builds the same normalised file name SaveProjectFotos stores, so the record prefix
        ' "10|0|name|" can be matched.
        SavedObjectIndex = objThumbProject(SavedObjectName).ImageLocation.Substring(objThumbProject(SavedObjectName).ImageLocation.LastIndexOf("\") + 1)
        Dim lsFileNaamBase2 As String
        Dim lsFileExtensionWork2 As String
        If gsRALVORIAAlgemeen.FilenameIsThumb(SavedObjectIndex, lsFileNaamBase2, lsFileExtensionWork2) Then
            SavedObjectIndex = lsFileNaamBase2 + "." + lsFileExtensionWork2
        End If
        SavedObjectIndex = FileNameJHT2JPG(SavedObjectIndex)
        '-------------------------------------
        'Haal uit gs10Records en maak opnieuw
        '-------------------------------------
        Dim liNrThumbWork As Integer = giNr10Records
        Dim lliteller1 As Integer
        For lliteller1 = 1 To liNrThumbWork
            ' Matching ignores case, and only the first matching record is blanked.
            If gs10Records(lliteller1).ToLower.StartsWith("10|0|" & SavedObjectIndex.ToLower & "|") Then
                gs10Records(lliteller1) = ""
                Exit For
            End If
        Next
        '----------------------------------
        '----------------------------------
        Dim liNrTemp As Integer = 0
        Dim lsLijnenTemp(liNrTemp) As String
        For liNrThumbWork = 1 To giNr10Records
            If gs10Records(liNrThumbWork) <> "" Then
                liNrTemp = liNrTemp + 1
                ReDim Preserve lsLijnenTemp(liNrTemp)
                lsLijnenTemp(liNrTemp) = gs10Records(liNrThumbWork)
            End If
        Next
        giNr10Records = liNrTemp
        ReDim gs10Records(giNr10Records)
        If liNrTemp > 0 Then
            For liNrThumbWork = 1 To liNrTemp
                gs10Records(liNrThumbWork) = lsLijnenTemp(liNrThumbWork)
            Next
        End If
        ' Disposing the panel removes it from flowpanelProject, so the next SaveProjectFotos no
        ' longer sees it.
        objThumbProjectPnl(SavedObjectName).Dispose()
        frmInspectie.SetControlsProjectChange(True, 0)
    End Sub
    ''' <summary>
    ''' Rewrites gs10Records so the records of the current Ruimte (owner lblRuimteIndexAlgemeen)
    ''' match flowpanelRuimte in screen order. Those records come first, then all other records in
    ''' their previous order. Every Ruimte record of this owner is rebuilt from the panels.
    ''' </summary>
    Public Sub SaveRuimteFotos()
        '=======================================
        '=======================================
        'Ruimtefotos Alle records weer in de gs10 laden
        '=======================================
        '=======================================
        'Eerst ALLE niet-ruimtefoto's in tijdelijke table zetten
        Dim liNrTemp As Integer = 0
        Dim lsLijnenTemp(liNrTemp) As String
        If giNr10Records > 0 Then
            Dim liTeller1 As Integer
            Dim liTeller2 As Integer
            liTeller1 = giNr10Records
            For liTeller2 = 1 To liTeller1
                ' Keeps every record not owned by the current Ruimte index; records of this Ruimte
                ' are rebuilt from the panels below.
                If gs10Records(liTeller2).StartsWith("10|" & frmInspectie.lblRuimteIndexAlgemeen.Text & "|") = False Then
                    liNrTemp = liNrTemp + 1
                    ReDim Preserve lsLijnenTemp(liNrTemp)
                    lsLijnenTemp(liNrTemp) = gs10Records(liTeller2)
                End If
            Next
        End If
        giNr10Records = 0
        ReDim gs10Records(giNr10Records)

        Dim lvPanel As Panel

        Dim lvThumb As PictureBox
        Dim lvThumbButtonEdit As Button
        Dim lvThumbButtonDel As Button
        Dim lvThumbButtonChange As Button
        Dim lvCheckInRapport As CheckBox
        Dim lvLegenda As TextBox
        Dim lvLabelEnriaID As Label
        Dim liNrThumbBron As Integer
        Dim liNrThumbWork As Integer
        Dim liNrThumbRuimte As Integer
        Dim liNrControls As Integer
        Dim liNrChildren As Integer
        Dim lsIndexWork As String
        Dim eenflowpanel As Control

        Dim lsRecordWork As String
        Dim lsFileNaamBase2 As String
        Dim lsFileExtensionWork2 As String

        'Hier aangekomen, is de variabele lsLijnenTemp gevuld met de niet-ruimtefoto's
        'Vul nu gs10Records met ruimtefoto's
        If frmInspectie.flowpanelRuimte.Controls.Count > 0 Then
            For liNrThumbBron = 1 To frmInspectie.flowpanelRuimte.Controls.Count
                For liNrThumbWork = 1 To frmInspectie.flowpanelRuimte.Controls.Count
                    lsIndexWork = frmInspectie.flowpanelRuimte.Controls.Item(liNrThumbWork - 1).Name.Substring(frmInspectie.flowpanelRuimte.Controls.Item(liNrThumbWork - 1).Name.LastIndexOf("_") + 1)
                    liNrThumbRuimte = CInt(lsIndexWork)

                    eenflowpanel = objThumbRuimtePnl(liNrThumbRuimte)
                    liNrChildren = frmInspectie.flowpanelRuimte.Controls.GetChildIndex(eenflowpanel)
                    If liNrChildren + 1 = liNrThumbBron Then
                        lsRecordWork = "10|" & frmInspectie.lblRuimteIndexAlgemeen.Text & "|"
                        Dim savedFileName As String
                        savedFileName = objThumbRuimte(liNrThumbRuimte).ImageLocation.Substring(objThumbRuimte(liNrThumbRuimte).ImageLocation.LastIndexOf("\") + 1)
                        If gsRALVORIAAlgemeen.FilenameIsThumb(savedFileName, lsFileNaamBase2, lsFileExtensionWork2) Then
                            savedFileName = lsFileNaamBase2 + "." + lsFileExtensionWork2
                        End If
                        savedFileName = FileNameJHT2JPG(savedFileName)
                        lsRecordWork = lsRecordWork + savedFileName + "|"
                        lsRecordWork = lsRecordWork + objThumbRuimteLegenda(liNrThumbRuimte).Text + "|"
                        ' Ruimte records always carry "0" in the ProjectFoto field.
                        lsRecordWork = lsRecordWork + "0" + "|"
                        If objThumbRuimteCheckInRapport(liNrThumbRuimte).Checked = False Then
                            lsRecordWork = lsRecordWork + "0" + "|"
                        Else
                            lsRecordWork = lsRecordWork + "1" + "|"
                        End If
                        lsRecordWork = lsRecordWork + objThumbRuimteLabelEnriaID(liNrThumbRuimte).Text + "|"
                        giNr10Records = giNr10Records + 1
                        ReDim Preserve gs10Records(giNr10Records)
                        gs10Records(giNr10Records) = lsRecordWork
                        Exit For
                    End If
                Next
            Next
        End If
        If liNrTemp > 0 Then
            For liNrThumbWork = 1 To liNrTemp
                giNr10Records = giNr10Records + 1
                ReDim Preserve gs10Records(giNr10Records)
                gs10Records(giNr10Records) = lsLijnenTemp(liNrThumbWork)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Shows the current Ruimte's photos from gs10Records in flowpanelRuimte. liShow works as in
    ''' FillFotosProject: -1 rebuilds everything, and a record index appends only that record. A
    ''' record qualifies when it starts with "10|" plus lblRuimteIndexAlgemeen plus "|" and names a
    ''' file.
    ''' </summary>
    Public Sub FillFotosRuimte(Optional ByVal liShow As Integer = -1)
        If liShow = -1 Then
            giNrobjThumbRuimte = 0
            ReDim objThumbRuimte(giNrobjThumbRuimte)
            ReDim objThumbRuimteButtonDel(giNrobjThumbRuimte)
            ReDim objThumbRuimtePnl(giNrobjThumbRuimte)
            ReDim objThumbRuimteCheckInRapport(giNrobjThumbRuimte)
            ReDim objThumbRuimteLegenda(giNrobjThumbRuimte)
            ReDim objThumbRuimteButtonChange(giNrobjThumbRuimte)
            ReDim objThumbRuimteLabelEnriaID(giNrobjThumbRuimte)
            ReDim objThumbRuimteButtonRALVORIAMarker(giNrobjThumbRuimte)

            frmInspectie.flowpanelRuimte.Controls.Clear()
            frmInspectie.flowpanelRuimte.BorderStyle = BorderStyle.None
        End If
        If giNr10Records > 0 Then
            Dim liTeller As Integer
            For liTeller = 1 To giNr10Records
                If liShow > -1 Then
                    liTeller = liShow
                    If liTeller > giNr10Records Then
                        liTeller = giNr10Records
                    End If
                End If

                ' Unlike the project strip, the address link in field 10 plays no part here.
                If gs10Records(liTeller).StartsWith("10|" & frmInspectie.lblRuimteIndexAlgemeen.Text & "|") Then
                    Dim lsFileThumb As String = GetField(gs10Records(liTeller), 3)
                    If lsFileThumb <> "" Then
                        If lsFileThumb.IndexOf("\") = -1 Then
                            lsFileThumb = gsDirProjectAktueel + lsFileThumb
                        End If
                        If IsNothing(objThumbRuimte) = False Then   '0.2
                            'Als hij leeg is, een exception genereren, die gevangen wordt
                            On Error Resume Next
                            giNrobjThumbRuimte = objThumbRuimte.Count - 1 '0.2
                            On Error GoTo 0
                        End If
                        giNrobjThumbRuimte = giNrobjThumbRuimte + 1 '0.2
                        ReDim Preserve objThumbRuimte(giNrobjThumbRuimte)
                        ReDim Preserve objThumbRuimteButtonDel(giNrobjThumbRuimte)
                        ReDim Preserve objThumbRuimtePnl(giNrobjThumbRuimte)
                        ReDim Preserve objThumbRuimteCheckInRapport(giNrobjThumbRuimte)
                        ReDim Preserve objThumbRuimteLegenda(giNrobjThumbRuimte)
                        ReDim Preserve objThumbRuimteButtonChange(giNrobjThumbRuimte)
                        ReDim Preserve objThumbRuimteButtonEdit(giNrobjThumbRuimte)
                        ReDim Preserve objThumbRuimteLabelEnriaID(giNrobjThumbRuimte)
                        ReDim Preserve objThumbRuimteButtonRALVORIAMarker(giNrobjThumbRuimte)
                        With frmInspectie
                            AddThumbNail("Ruimte", _
                                         giNrobjThumbRuimte, _
                                         .flowpanelRuimte, _
                                         lsFileThumb, _
                                         GetField(gs10Records(liTeller), 6), _
                                         GetField(gs10Records(liTeller), 4), _
                                         GetField(gs10Records(liTeller), 5), _
                                         objThumbRuimtePnl(giNrobjThumbRuimte), _
                                         objThumbRuimte(giNrobjThumbRuimte), _
                                         objThumbRuimteButtonDel(giNrobjThumbRuimte), _
                                         objThumbRuimteButtonChange(giNrobjThumbRuimte), _
                                         objThumbRuimteButtonRALVORIAMarker(giNrobjThumbRuimte), _
                                         objThumbRuimteCheckInRapport(giNrobjThumbRuimte), _
                                         Nothing, _
                                         objThumbRuimteLegenda(giNrobjThumbRuimte), _
                                         objThumbRuimteButtonEdit(giNrobjThumbRuimte), _
                                         objThumbRuimteLabelEnriaID(giNrobjThumbRuimte), _
                                         GetField(gs10Records(liTeller), 7))
                        End With
                    End If
                End If
                If liShow > -1 Then
                    Exit For
                End If
            Next
        End If
        'Indien geen fotos, de knop maakfoto op zelfde punt laten staan
        If giNrobjThumbRuimte = 0 Then
            frmInspectie.btnRuimteSelectFoto.Top = frmInspectie.lblRuimteAfbeelding.Top + 10
            frmInspectie.btnRuimteSelectFoto.BringToFront()
            frmInspectie.btnRuimteMaakFoto.Top = frmInspectie.btnRuimteSelectFoto.Top
            frmInspectie.btnRuimteMaakFoto.BringToFront()
            On Error Resume Next
            frmInspectie.flowpanelRuimte.Visible = False
            On Error GoTo 0
        Else
            frmInspectie.btnRuimteSelectFoto.Top = frmInspectie.flowpanelRuimte.Top + frmInspectie.flowpanelRuimte.Height + 10
            frmInspectie.btnRuimteMaakFoto.Top = frmInspectie.btnRuimteSelectFoto.Top
        End If
        frmInspectie.btnRuimteMaakFoto.Enabled = gbCameraAvailable
    End Sub
    ''' <summary>
    ''' Shows the photos of the current UitslBep item in lvForm.flowpanelFotoUitslBep. The source is
    ''' lvForm.lstFotosVoorUitslBep items starting with "19|" plus lblUniekeUitslBepID plus "|". It
    ''' does nothing unless the ini entry UitsluitingBeperkingFotoAfbeelding/Show is "1". liShow -1
    ''' rebuilds everything; a positive value shows only that one list entry.
    ''' </summary>
    Public Sub FillFotosUitslBeperk(ByVal liShow As Integer, _
                                    ByVal lvForm As UitsluitingBeperkingAlgemeen)
        'Show: in Project altijd 0, bij ophalen project ook 0
        'Is nodig omdat de functie FillHBV en de functie New bij opstarten verschillend gebruiken

        Dim liTeller1 As Integer
        Dim lsIndexFotos As String
        Dim lsFile As String
        Dim lsTekst As String
        Dim lvTextbox As Windows.Forms.TextBox
        Dim lvCheckbox As Windows.Forms.CheckBox
        Dim liteller As Integer

        If IniFileShowHide.GetString("UitsluitingBeperkingFotoAfbeelding", "Show", "0") <> "1" Then
            Exit Sub
        End If

        ' The strip is hidden while it is filled and made visible at the end only if any thumbnail
        ' was added.
        On Error Resume Next
        lvForm.flowpanelFotoUitslBep.Visible = False
        On Error GoTo 0

        If liShow = -1 Then
            giNrobjThumbUitslBep = 0
            ReDim objThumbUitslBep(giNrobjThumbUitslBep)
            ReDim objThumbUitslBepButtonDel(giNrobjThumbUitslBep)
            ReDim objThumbUitslBepPnl(giNrobjThumbUitslBep)
            ReDim objThumbUitslBepCheckInRapport(giNrobjThumbUitslBep)
            ReDim objThumbUitslBepLegenda(giNrobjThumbUitslBep)
            ReDim objThumbUitslBepButtonChange(giNrobjThumbUitslBep)
            ReDim objThumbUitslBepLabelEnriaID(giNrobjThumbUitslBep)
            ReDim objThumbUitslBepButtonRALVORIAMarker(giNrobjThumbUitslBep)

            lvForm.flowpanelFotoUitslBep.Controls.Clear()
            lvForm.flowpanelFotoUitslBep.BorderStyle = BorderStyle.None
        End If
        If lvForm.lstFotosVoorUitslBep.Items.Count > 0 Then
            For liTeller1 = 1 To lvForm.lstFotosVoorUitslBep.Items.Count
                ' In single-entry mode the position is clamped to giNr19Records, and the list item
                ' read is position minus 1.
                If liShow > -1 Then
                    liTeller1 = liShow
                    If liTeller1 > giNr19Records Then
                        liTeller1 = giNr19Records
                    End If
                End If

                lsTekst = lvForm.lstFotosVoorUitslBep.Items.Item(liTeller1 - 1).ToString
                If lsTekst.StartsWith("19|" & lvForm.lblUniekeUitslBepID.Text & "|") Then
                    lsFile = GetField(lsTekst, 3)
                    If lsFile <> "" Then
                        If lsFile.IndexOf("\") = -1 Then
                            lsFile = gsDirProjectAktueel + lsFile
                        End If
                        If IsNothing(objThumbUitslBep) = False Then   '0.2
                            'Als hij leeg is, een exception genereren, die gevangen wordt
                            On Error Resume Next
                            giNrobjThumbUitslBep = objThumbUitslBep.Count - 1 '0.2
                            On Error GoTo 0
                        End If
                        giNrobjThumbUitslBep = giNrobjThumbUitslBep + 1 '0.2
                        ReDim Preserve objThumbUitslBep(giNrobjThumbUitslBep)
                        ReDim Preserve objThumbUitslBepButtonDel(giNrobjThumbUitslBep)
                        ReDim Preserve objThumbUitslBepPnl(giNrobjThumbUitslBep)
                        ReDim Preserve objThumbUitslBepCheckInRapport(giNrobjThumbUitslBep)
                        ReDim Preserve objThumbUitslBepLegenda(giNrobjThumbUitslBep)
                        ReDim Preserve objThumbUitslBepButtonChange(giNrobjThumbUitslBep)
                        ReDim Preserve objThumbUitslBepButtonEdit(giNrobjThumbUitslBep)
                        ReDim Preserve objThumbUitslBepLabelEnriaID(giNrobjThumbUitslBep)
                        ReDim Preserve objThumbUitslBepButtonRALVORIAMarker(giNrobjThumbUitslBep)
                        With lvForm
                            ' The empty argument skips the Monster form and passes lvForm as the
                            ' UitslBep form, which binds the UitslBep handlers.
                            AddThumbNail("UitslBep", _
                                        giNrobjThumbUitslBep, _
                                        .flowpanelFotoUitslBep, _
                                        lsFile, _
                                        GetField(lsTekst, 6), _
                                        GetField(lsTekst, 4), _
                                        GetField(lsTekst, 5), _
                                        objThumbUitslBepPnl(giNrobjThumbUitslBep), _
                                        objThumbUitslBep(giNrobjThumbUitslBep), _
                                        objThumbUitslBepButtonDel(giNrobjThumbUitslBep), _
                                        objThumbUitslBepButtonChange(giNrobjThumbUitslBep), _
                                        objThumbUitslBepButtonRALVORIAMarker(giNrobjThumbUitslBep), _
                                        objThumbUitslBepCheckInRapport(giNrobjThumbUitslBep), _
                                        Nothing, _
                                        objThumbUitslBepLegenda(giNrobjThumbUitslBep), _
                                        objThumbUitslBepButtonEdit(giNrobjThumbUitslBep), _
                                        objThumbUitslBepLabelEnriaID(giNrobjThumbUitslBep), _
                                        GetField(lsTekst, 7), _
                                        , _
                                        lvForm)

                        End With
                    End If
                End If
                If liShow > -1 Then
                    Exit For
                End If
            Next
        End If
        If giNrobjThumbUitslBep = 0 Then
            'Geen thumbnails, de module er onzichtbaar van maken
            On Error Resume Next
            lvForm.flowpanelFotoUitslBep.Visible = False
            On Error GoTo 0
        Else
            'Thumbnails, de module zichtbaar maken
            On Error Resume Next
            lvForm.flowpanelFotoUitslBep.Visible = True
            On Error GoTo 0
        End If
        lvForm.btnMaakFotoUitslBep.Enabled = gbCameraAvailable 'Mogelijk dat hier Camera Is Nog NiveauX2 bijkomt
        ' Resets the cursor and lets pending window messages run so the new thumbnails paint at
        ' once.
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        System.Windows.Forms.Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Returns immediately without doing anything.
    ''' </summary>
    Public Sub btnThumbRuimteChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Fotos van een ahv veranderen
        Exit Sub
    End Sub
    ''' <summary>
    ''' Ruimte version of the Legenda multi-select copy: the same guard flag and "LEGENDA" tag
    ''' search over flowpanelRuimte, then marks the Ruimte as changed.
    ''' </summary>
    Public Sub txtThumbRuimteLegenda_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If gbNietReagerenMultiSelectFlowPanel = True Then
            Exit Sub
        End If
        Dim liTeller1 As Integer
        Dim liTeller2 As Integer
        Dim licontrol As Integer
        Dim liindCheckInRAppoort As Boolean
        Dim lsTekst As String
        Dim licontrols As Integer
        Dim oTextbox As System.Windows.Forms.TextBox
        Dim myObject As Object
        Dim llbSelectedIndexes() As Integer

        gsRALVORIAGeneral.FlowLayoutPanelGetSelectedItems(frmInspectie.flowpanelRuimte, llbSelectedIndexes, gsRALVORIAAlgemeen.BackColorSelectedPanel)
        If IsNothing(llbSelectedIndexes) = False Then
            If llbSelectedIndexes.Count > 0 Then
                oTextbox = sender
                lsTekst = oTextbox.Text
                gbNietReagerenMultiSelectFlowPanel = True
                For liTeller1 = 0 To llbSelectedIndexes.Count - 1
                    Try
                        Dim lvPanel As Panel = Nothing
                        lvPanel = frmInspectie.flowpanelRuimte.Controls.Item(llbSelectedIndexes(liTeller1))
                        licontrols = lvPanel.Controls.Count - 1
                        For licontrol = 0 To licontrols
                            If IsNothing(lvPanel.Controls.Item(licontrol).Tag) = False Then
                                If lvPanel.Controls.Item(licontrol).Tag.ToString.ToLower = "legenda" Then
                                    Dim lvTextbox As TextBox
                                    lvTextbox = CType(lvPanel.Controls.Item(licontrol), System.Windows.Forms.TextBox)
                                    lvTextbox.Text = lsTekst
                                    Exit For
                                End If
                            End If
                        Next
                    Catch ex As System.Exception
                    End Try
                Next
                gbNietReagerenMultiSelectFlowPanel = False
            End If
        End If
        frmInspectie.SetControlsRuimteChange(True, 0)
    End Sub
    ''' <summary>
    ''' Ruimte version of the InRapport multi-select copy over flowpanelRuimte, matched by caption;
    ''' it marks the Ruimte as changed even without a selection.
    ''' </summary>
    Public Sub chkThumbRuimteInRapport_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If gbNietReagerenMultiSelectFlowPanel = True Then
            Exit Sub
        End If
        Dim liTeller1 As Integer
        Dim liTeller2 As Integer
        Dim licontrol As Integer
        Dim liindCheckInRAppoort As Boolean
        Dim licontrols As Integer
        Dim oCheckbox As System.Windows.Forms.CheckBox
        Dim myObject As Object
        Dim llbSelectedIndexes() As Integer

        gsRALVORIAGeneral.FlowLayoutPanelGetSelectedItems(frmInspectie.flowpanelRuimte, llbSelectedIndexes, gsRALVORIAAlgemeen.BackColorSelectedPanel)
        If IsNothing(llbSelectedIndexes) = False Then
            If llbSelectedIndexes.Count > 0 Then
                oCheckbox = sender
                liindCheckInRAppoort = oCheckbox.Checked
                gbNietReagerenMultiSelectFlowPanel = True
                For liTeller1 = 0 To llbSelectedIndexes.Count - 1
                    Try
                        Dim lvPanel As Panel = Nothing
                        lvPanel = frmInspectie.flowpanelRuimte.Controls.Item(llbSelectedIndexes(liTeller1))
                        licontrols = lvPanel.Controls.Count - 1
                        For licontrol = 0 To licontrols
                            If lvPanel.Controls.Item(licontrol).Text.ToLower = TEKSTEN(83).ToLower Then
                                Dim lvChkbox As CheckBox
                                lvChkbox = CType(lvPanel.Controls.Item(licontrol), System.Windows.Forms.CheckBox)
                                lvChkbox.Checked = liindCheckInRAppoort
                                Exit For
                            End If
                        Next
                    Catch ex As System.Exception
                    End Try
                Next
                gbNietReagerenMultiSelectFlowPanel = False
            End If
        End If
        frmInspectie.SetControlsRuimteChange(True, 0)
    End Sub
    Public Sub chkThumbRuimteProjectfoto_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        frmInspectie.SetControlsRuimteChange(True, 0)
    End Sub
    ''' <summary>
    ''' After a Yes confirmation, removes the clicked Ruimte photo's record and disposes its panel.
    ''' The image file is left in place.
    ''' </summary>
    Public Sub btnThumbRuimteDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim SavedObjectName As Integer
        Dim lbObject As Button
        Dim SavedObjectIndex As String
        Dim lsRecordOnderz As String
        Dim lsFile As String

        If MsgBox(TEKST(3023), MsgBoxStyle.Question + MsgBoxStyle.YesNo, gsSoftwareNaam) = MsgBoxResult.No Then
            Exit Sub
        End If
        lbObject = CType(sender, System.Windows.Forms.Button)
        SavedObjectName = CInt(lbObject.Name)

        SavedObjectIndex = objThumbRuimte(SavedObjectName).ImageLocation.Substring(objThumbRuimte(SavedObjectName).ImageLocation.LastIndexOf("\") + 1)
        Dim lsFileNaamBase2 As String
        Dim lsFileExtensionWork2 As String
        If gsRALVORIAAlgemeen.FilenameIsThumb(SavedObjectIndex, lsFileNaamBase2, lsFileExtensionWork2) Then
            SavedObjectIndex = lsFileNaamBase2 + "." + lsFileExtensionWork2
        End If
        SavedObjectIndex = FileNameJHT2JPG(SavedObjectIndex)
        '-------------------------------------
        'Haal uit gs10Records en maak opnieuw
        '-------------------------------------
        Dim liNrThumbWork As Integer = giNr10Records
        Dim lliteller1 As Integer
        For lliteller1 = 1 To liNrThumbWork
            ' The prefix includes the current Ruimte index, so a same-named file under another
            ' owner is not touched; the comparison ignores case.
            If gs10Records(lliteller1).ToLower.StartsWith(("10|" & frmInspectie.lblRuimteIndexAlgemeen.Text & "|" & SavedObjectIndex & "|").ToLower) Then
                gs10Records(lliteller1) = ""
                Exit For
            End If
        Next
        '----------------------------------
        '----------------------------------
        Dim liNrTemp As Integer = 0
        Dim lsLijnenTemp(liNrTemp) As String
        For liNrThumbWork = 1 To giNr10Records
            If gs10Records(liNrThumbWork) <> "" Then
                liNrTemp = liNrTemp + 1
                ReDim Preserve lsLijnenTemp(liNrTemp)
                lsLijnenTemp(liNrTemp) = gs10Records(liNrThumbWork)
            End If
        Next
        giNr10Records = liNrTemp
        ReDim gs10Records(giNr10Records)
        If liNrTemp > 0 Then
            For liNrThumbWork = 1 To liNrTemp
                gs10Records(liNrThumbWork) = lsLijnenTemp(liNrThumbWork)
            Next
        End If
        objThumbRuimtePnl(SavedObjectName).Dispose()
        frmInspectie.SetControlsRuimteChange(True, 0)
    End Sub
    ''' <summary>
    ''' Rewrites gs10Records so the current Bron's records match flowpanelBron. The parameter hides
    ''' the module-wide gsShowBronForAddress, so the caller decides which address link applies.
    ''' Rebuilt panel records come first, then the kept records in their previous order.
    ''' </summary>
    Public Sub SaveBronFotos(ByVal gsShowBronForAddress As String, Optional ByVal lvVoortgang As Voortgang = Nothing)
        '=======================================
        '=======================================
        'Bronfotos Alle records weer in de gs10 laden
        '=======================================
        '=======================================
        'Eerst ALLE niet-bronfoto's in tijdelijke table zetten
        Dim liNrTemp As Integer = 0
        Dim lsLijnenTemp(liNrTemp) As String
        If giNr10Records > 0 Then
            Dim liTeller1 As Integer
            Dim liTeller2 As Integer
            liTeller1 = giNr10Records
            For liTeller2 = 1 To liTeller1
                ' With an address shown, this Bron's records linked to another address are kept.
                ' For example, with address link "A7", records linked to "B2" stay, and "A7"
                ' records are rebuilt from the panels.
                If gsShowBronForAddress <> "" _
                AndAlso gs10Records(liTeller2).StartsWith("10|" & frmInspectie.lblBronIndexAlgemeen.Text & "|") = True _
                AndAlso gsRALVORIAGeneral.GetField(gs10Records(liTeller2), 10) <> gsRALVORIAGeneral.GetField(gs3Records(CInt(gsShowBronForAddress)), 13) Then
                    'Alle records die niet bij deze bron geselecteerd zijn
                    liNrTemp = liNrTemp + 1
                    ReDim Preserve lsLijnenTemp(liNrTemp)
                    lsLijnenTemp(liNrTemp) = gs10Records(liTeller2)
                ElseIf gbComplex = True _
                AndAlso gsShowBronForAddress = "" _
                AndAlso gs10Records(liTeller2).StartsWith("10|" & frmInspectie.lblBronIndexAlgemeen.Text & "|") = True _
                AndAlso gsRALVORIAGeneral.GetField(gs10Records(liTeller2), 10) <> "" Then
                    'Alle records van de complexe bron die wel tot deze bron behoort
                    liNrTemp = liNrTemp + 1
                    ReDim Preserve lsLijnenTemp(liNrTemp)
                    lsLijnenTemp(liNrTemp) = gs10Records(liTeller2)
                ElseIf gs10Records(liTeller2).StartsWith("10|" & frmInspectie.lblBronIndexAlgemeen.Text & "|") = False Then
                    'Alle records die geen bron zijn
                    liNrTemp = liNrTemp + 1
                    ReDim Preserve lsLijnenTemp(liNrTemp)
                    lsLijnenTemp(liNrTemp) = gs10Records(liTeller2)
                End If
            Next
        End If
        giNr10Records = 0
        ReDim gs10Records(giNr10Records)

        Dim lvPanel As Panel

        Dim lvThumb As PictureBox
        Dim lvThumbButtonEdit As Button
        Dim lvThumbButtonDel As Button
        Dim lvThumbButtonChange As Button
        Dim lvCheckInRapport As CheckBox
        Dim lvLegenda As TextBox
        Dim lvLabelEnriaID As Label
        Dim liNrThumbBron As Integer
        Dim liNrThumbWork As Integer
        Dim liNrThumbRuimte As Integer
        Dim liNrControls As Integer
        Dim liNrChildren As Integer
        Dim lsIndexWork As String
        Dim eenflowpanel As Control

        Dim lsRecordWork As String
        Dim lsFileNaamBase2 As String
        Dim lsFileExtensionWork2 As String

        'Hier aangekomen, is de variabele lsLijnenTemp gevuld met de niet-bronfoto's
        'Vul nu gs10Records met bronfoto's
        If frmInspectie.flowpanelBron.Controls.Count > 0 Then
            For liNrThumbBron = 1 To frmInspectie.flowpanelBron.Controls.Count
                For liNrThumbWork = 1 To frmInspectie.flowpanelBron.Controls.Count
                    lsIndexWork = frmInspectie.flowpanelBron.Controls.Item(liNrThumbWork - 1).Name.Substring(frmInspectie.flowpanelBron.Controls.Item(liNrThumbWork - 1).Name.LastIndexOf("_") + 1)
                    liNrThumbRuimte = CInt(lsIndexWork)

                    eenflowpanel = objThumbBronPnl(liNrThumbRuimte)
                    liNrChildren = frmInspectie.flowpanelBron.Controls.GetChildIndex(eenflowpanel)
                    If liNrChildren + 1 = liNrThumbBron Then
                        ' Bron records carry ten fields: type 10, Bron index, file, Legenda, "0",
                        ' InRapport, field 7, two empty fields, then the address link in field 10.
                        lsRecordWork = "10|" & frmInspectie.lblBronIndexAlgemeen.Text & "|"

                        Dim savedFileName As String
                        savedFileName = objThumbBron(liNrThumbRuimte).ImageLocation.Substring(objThumbBron(liNrThumbRuimte).ImageLocation.LastIndexOf("\") + 1)
                        If gsRALVORIAAlgemeen.FilenameIsThumb(savedFileName, lsFileNaamBase2, lsFileExtensionWork2) Then
                            savedFileName = lsFileNaamBase2 + "." + lsFileExtensionWork2
                        End If
                        savedFileName = FileNameJHT2JPG(savedFileName)
                        lsRecordWork = lsRecordWork + savedFileName + "|"
                        lsRecordWork = lsRecordWork + objThumbBronLegenda(liNrThumbRuimte).Text + "|"
                        lsRecordWork = lsRecordWork + "0" + "|"
                        If objThumbBronCheckInRapport(liNrThumbRuimte).Checked = False Then
                            lsRecordWork = lsRecordWork + "0" + "|"
                        Else
                            lsRecordWork = lsRecordWork + "1" + "|"
                        End If
                        lsRecordWork = lsRecordWork + objThumbBronLabelEnriaID(liNrThumbRuimte).Text + "|"
                        lsRecordWork = lsRecordWork + "|"
                        lsRecordWork = lsRecordWork + "|"
                        ' The address link comes from field 13 of gs3Records at the shown
                        ' address's index, matching the filter FillFotosBron applies.
                        If gsShowBronForAddress <> "" Then
                            lsRecordWork = lsRecordWork + gsRALVORIAGeneral.GetField(gs3Records(CInt(gsShowBronForAddress)), 13) + "|"
                        Else
                            lsRecordWork = lsRecordWork + "|"
                        End If

                        giNr10Records = giNr10Records + 1
                        ReDim Preserve gs10Records(giNr10Records)
                        gs10Records(giNr10Records) = lsRecordWork
                        Exit For
                    End If
                Next
            Next
        End If
        If liNrTemp > 0 Then
            For liNrThumbWork = 1 To liNrTemp
                giNr10Records = giNr10Records + 1
                ReDim Preserve gs10Records(giNr10Records)
                gs10Records(giNr10Records) = lsLijnenTemp(liNrThumbWork)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Shows the current Bron's photos in flowpanelBron. A record starting with "10|" plus
    ''' lblBronIndexAlgemeen plus "|" is shown when its field 10 equals the shown address's link
    ''' (module-wide gsShowBronForAddress). With no address shown, field 10 must be empty. liShow
    ''' works as in FillFotosProject.
    ''' </summary>
    Public Sub FillFotosBron(ByVal liShow As Integer)
        'Ophalen foto's van een bron behorend bij een locatie
        If liShow = -1 Then
            giNrobjThumbBron = 0

            ReDim objThumbBron(giNrobjThumbBron)
            ReDim objThumbBronButtonDel(giNrobjThumbBron)
            ReDim objThumbBronPnl(giNrobjThumbBron)
            ReDim objThumbBronCheckInRapport(giNrobjThumbBron)
            ReDim objThumbBronLegenda(giNrobjThumbBron)
            ReDim objThumbBronButtonChange(giNrobjThumbBron)
            ReDim objThumbBronLabelEnriaID(giNrobjThumbBron)
            ReDim objThumbBronButtonRALVORIAMarker(giNrobjThumbBron)

            '-------------------------
            '-------------------------
            frmInspectie.flowpanelBron.Controls.Clear()
            frmInspectie.flowpanelBron.BorderStyle = BorderStyle.None
            ' The strip shrinks to 10 pixels on reset; thumbnails are added into it later in this
            ' method.
            frmInspectie.flowpanelBron.Height = 10
        End If
        If giNr10Records > 0 Then
            Dim liTeller As Integer
            For liTeller = 1 To giNr10Records
                If liShow > -1 Then
                    liTeller = liShow
                    If liTeller > giNr10Records Then
                        liTeller = giNr10Records
                    End If
                End If

                Dim lbAanmaken As Boolean = False
                If gsShowBronForAddress <> "" Then
                    If gs10Records(liTeller).StartsWith("10|" & frmInspectie.lblBronIndexAlgemeen.Text & "|") = True _
                    And gsRALVORIAGeneral.GetField(gs10Records(liTeller), 10) = gsRALVORIAGeneral.GetField(gs3Records(CInt(gsShowBronForAddress)), 13) Then
                        lbAanmaken = True
                    End If
                Else
                    If gs10Records(liTeller).StartsWith("10|" & frmInspectie.lblBronIndexAlgemeen.Text & "|") = True _
                    And gsRALVORIAGeneral.GetField(gs10Records(liTeller), 10) = "" Then
                        lbAanmaken = True
                    End If
                End If

                If lbAanmaken = True Then
                    Dim lsFileThumb As String = GetField(gs10Records(liTeller), 3)
                    If lsFileThumb <> "" Then
                        If lsFileThumb.IndexOf("\") = -1 Then
                            lsFileThumb = gsDirProjectAktueel + lsFileThumb
                        End If
                        If IsNothing(objThumbBron) = False Then   '0.2
                            'Als hij leeg is, een exception genereren, die gevangen wordt
                            On Error Resume Next
                            giNrobjThumbBron = objThumbBron.Count - 1 '0.2
                            On Error GoTo 0
                        End If
                        giNrobjThumbBron = giNrobjThumbBron + 1 '0.2
                        ReDim Preserve objThumbBron(giNrobjThumbBron)
                        ReDim Preserve objThumbBronButtonDel(giNrobjThumbBron)
                        ReDim Preserve objThumbBronPnl(giNrobjThumbBron)
                        ReDim Preserve objThumbBronCheckInRapport(giNrobjThumbBron)
                        ReDim Preserve objThumbBronLegenda(giNrobjThumbBron)
                        ReDim Preserve objThumbBronButtonChange(giNrobjThumbBron)
                        ReDim Preserve objThumbBronButtonEdit(giNrobjThumbBron)
                        ReDim Preserve objThumbBronLabelEnriaID(giNrobjThumbBron)
                        ReDim Preserve objThumbBronButtonRALVORIAMarker(giNrobjThumbBron)
                        ' Strip width follows the name field. For example, lblBronNaam.Left 10,
                        ' txtBronNaam.Left 150 and width 300 give 440; with flowpanelBron.Left 10
                        ' the strip becomes 430 wide.
                        Dim liBreedte As Integer = frmInspectie.txtBronNaam.Left - frmInspectie.lblBronNaam.Left + frmInspectie.txtBronNaam.Width
                        frmInspectie.flowpanelBron.Width = liBreedte - frmInspectie.flowpanelBron.Left
                        With frmInspectie
                            AddThumbNail("Bron", _
                                        giNrobjThumbBron, _
                                        .flowpanelBron, _
                                        lsFileThumb, _
                                        GetField(gs10Records(liTeller), 6), _
                                        GetField(gs10Records(liTeller), 4), _
                                        GetField(gs10Records(liTeller), 5), _
                                        objThumbBronPnl(giNrobjThumbBron), _
                                        objThumbBron(giNrobjThumbBron), _
                                        objThumbBronButtonDel(giNrobjThumbBron), _
                                        objThumbBronButtonChange(giNrobjThumbBron), _
                                        objThumbBronButtonRALVORIAMarker(giNrobjThumbBron), _
                                        objThumbBronCheckInRapport(giNrobjThumbBron), _
                                        Nothing, _
                                        objThumbBronLegenda(giNrobjThumbBron), _
                                        objThumbBronButtonEdit(giNrobjThumbBron), _
                                        objThumbBronLabelEnriaID(giNrobjThumbBron), _
                                        GetField(gs10Records(liTeller), 7))
                        End With
                    End If
                End If
                If liShow > -1 Then
                    Exit For
                End If
            Next
        End If
        'Indien geen fotos, de knop maakfoto op zelfde punt laten staan
        If giNrobjThumbBron = 0 Then
            ' With no Bron thumbnails the select and camera buttons move up to the label and the
            ' strip is hidden; otherwise they sit 10 pixels under the strip.
            frmInspectie.btnBronSelectFoto.Top = frmInspectie.lblBronAfbeelding.Top + 10
            frmInspectie.btnBronSelectFoto.BringToFront()
            frmInspectie.btnBronMaakFoto.Top = frmInspectie.btnBronSelectFoto.Top
            frmInspectie.btnBronMaakFoto.BringToFront()
            On Error Resume Next
            frmInspectie.flowpanelBron.Visible = False
            On Error GoTo 0
        Else
            frmInspectie.btnBronSelectFoto.Top = frmInspectie.flowpanelBron.Top + frmInspectie.flowpanelBron.Height + 10
            frmInspectie.btnBronMaakFoto.Top = frmInspectie.btnBronSelectFoto.Top
        End If
        frmInspectie.btnBronMaakFoto.Enabled = gbCameraAvailable
    End Sub
    ''' <summary>
    ''' Returns immediately without doing anything.
    ''' </summary>
    Public Sub btnThumbBronChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Fotos van een bron veranderen
        Exit Sub
    End Sub
    ''' <summary>
    ''' Bron version of the Legenda multi-select copy over flowpanelBron; it marks the Bron as
    ''' changed with SetControlsBronChange(True, 1).
    ''' </summary>
    Public Sub txtThumbBronLegenda_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If gbNietReagerenMultiSelectFlowPanel = True Then
            Exit Sub
        End If
        Dim liTeller1 As Integer
        Dim liTeller2 As Integer
        Dim licontrol As Integer
        Dim liindCheckInRAppoort As Boolean
        Dim lsTekst As String
        Dim licontrols As Integer
        Dim oTextbox As System.Windows.Forms.TextBox
        Dim myObject As Object
        Dim llbSelectedIndexes() As Integer

        gsRALVORIAGeneral.FlowLayoutPanelGetSelectedItems(frmInspectie.flowpanelBron, llbSelectedIndexes, gsRALVORIAAlgemeen.BackColorSelectedPanel)
        If IsNothing(llbSelectedIndexes) = False Then
            If llbSelectedIndexes.Count > 0 Then
                oTextbox = sender
                lsTekst = oTextbox.Text
                gbNietReagerenMultiSelectFlowPanel = True
                For liTeller1 = 0 To llbSelectedIndexes.Count - 1
                    Try
                        Dim lvPanel As Panel = Nothing
                        lvPanel = frmInspectie.flowpanelBron.Controls.Item(llbSelectedIndexes(liTeller1))
                        licontrols = lvPanel.Controls.Count - 1
                        For licontrol = 0 To licontrols
                            If IsNothing(lvPanel.Controls.Item(licontrol).Tag) = False Then
                                If lvPanel.Controls.Item(licontrol).Tag.ToString.ToLower = "legenda" Then
                                    Dim lvTextbox As TextBox
                                    lvTextbox = CType(lvPanel.Controls.Item(licontrol), System.Windows.Forms.TextBox)
                                    lvTextbox.Text = lsTekst
                                    Exit For
                                End If
                            End If
                        Next
                    Catch ex As System.Exception
                    End Try
                Next
                gbNietReagerenMultiSelectFlowPanel = False
            End If
        End If
        frmInspectie.SetControlsBronChange(True, 1)
    End Sub
    ''' <summary>
    ''' Bron version of the InRapport multi-select copy over flowpanelBron, matched by checkbox
    ''' caption.
    ''' </summary>
    Public Sub chkThumbBronInRapport_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If gbNietReagerenMultiSelectFlowPanel = True Then
            Exit Sub
        End If
        Dim liTeller1 As Integer
        Dim liTeller2 As Integer
        Dim licontrol As Integer
        Dim liindCheckInRAppoort As Boolean
        Dim licontrols As Integer
        Dim oCheckbox As System.Windows.Forms.CheckBox
        Dim myObject As Object
        Dim llbSelectedIndexes() As Integer

        gsRALVORIAGeneral.FlowLayoutPanelGetSelectedItems(frmInspectie.flowpanelBron, llbSelectedIndexes, gsRALVORIAAlgemeen.BackColorSelectedPanel)
        If IsNothing(llbSelectedIndexes) = False Then
            If llbSelectedIndexes.Count > 0 Then
                oCheckbox = sender
                liindCheckInRAppoort = oCheckbox.Checked
                gbNietReagerenMultiSelectFlowPanel = True
                For liTeller1 = 0 To llbSelectedIndexes.Count - 1
                    Try
                        Dim lvPanel As Panel = Nothing
                        lvPanel = frmInspectie.flowpanelBron.Controls.Item(llbSelectedIndexes(liTeller1))
                        licontrols = lvPanel.Controls.Count - 1
                        For licontrol = 0 To licontrols
                            If lvPanel.Controls.Item(licontrol).Text.ToLower = TEKSTEN(83).ToLower Then
                                Dim lvChkbox As CheckBox
                                lvChkbox = CType(lvPanel.Controls.Item(licontrol), System.Windows.Forms.CheckBox)
                                lvChkbox.Checked = liindCheckInRAppoort
                                Exit For
                            End If
                        Next
                    Catch ex As System.Exception
                    End Try
                Next
                gbNietReagerenMultiSelectFlowPanel = False
            End If
        End If
        frmInspectie.SetControlsBronChange(True, 1)
    End Sub
    Public Sub chkThumbBronProjectfoto_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        frmInspectie.SetControlsBronChange(True, 1)
    End Sub
    ''' <summary>
    ''' After a Yes confirmation, removes the first record of this Bron whose file matches the
    ''' clicked photo, then disposes its panel. The image file is left in place.
    ''' </summary>
    Public Sub btnThumbBronDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim SavedObjectName As Integer
        Dim lbObject As Button
        Dim SavedObjectIndex As String
        Dim lsRecordOnderz As String
        Dim lsFile As String

        If MsgBox(TEKST(3023), MsgBoxStyle.Question + MsgBoxStyle.YesNo, gsSoftwareNaam) = MsgBoxResult.No Then
            Exit Sub
        End If
        lbObject = CType(sender, System.Windows.Forms.Button)
        SavedObjectName = CInt(lbObject.Name)

        SavedObjectIndex = objThumbBron(SavedObjectName).ImageLocation.Substring(objThumbBron(SavedObjectName).ImageLocation.LastIndexOf("\") + 1)
        Dim lsFileNaamBase2 As String
        Dim lsFileExtensionWork2 As String
        If gsRALVORIAAlgemeen.FilenameIsThumb(SavedObjectIndex, lsFileNaamBase2, lsFileExtensionWork2) Then
            SavedObjectIndex = lsFileNaamBase2 + "." + lsFileExtensionWork2
        End If
        SavedObjectIndex = FileNameJHT2JPG(SavedObjectIndex)
        '-------------------------------------
        'Haal uit gs10Records en maak opnieuw
        '-------------------------------------
        Dim liNrThumbWork As Integer = giNr10Records
        Dim lliteller1 As Integer
        For lliteller1 = 1 To liNrThumbWork
            If gs10Records(lliteller1).ToLower.StartsWith(("10|" & frmInspectie.lblBronIndexAlgemeen.Text & "|" & SavedObjectIndex & "|").ToLower) Then
                gs10Records(lliteller1) = ""
                Exit For
            End If
        Next
        '----------------------------------
        '----------------------------------
        Dim liNrTemp As Integer = 0
        Dim lsLijnenTemp(liNrTemp) As String
        For liNrThumbWork = 1 To giNr10Records
            If gs10Records(liNrThumbWork) <> "" Then
                liNrTemp = liNrTemp + 1
                ReDim Preserve lsLijnenTemp(liNrTemp)
                lsLijnenTemp(liNrTemp) = gs10Records(liNrThumbWork)
            End If
        Next
        giNr10Records = liNrTemp
        ReDim gs10Records(giNr10Records)
        If liNrTemp > 0 Then
            For liNrThumbWork = 1 To liNrTemp
                gs10Records(liNrThumbWork) = lsLijnenTemp(liNrThumbWork)
            Next
        End If
        objThumbBronPnl(SavedObjectName).Dispose()
        frmInspectie.SetControlsBronChange(True, 1)
    End Sub
    ''' <summary>
    ''' Shows a Monster's photos in lvForm.flowpanelFoto from lvForm.lstMonsterFotos. Every list
    ''' entry with a file name is shown, with no prefix filter. liShow -1 rebuilds everything; a
    ''' positive liShow is a 1-based list position, clamped to the last entry, and shows only that
    ''' entry.
    ''' </summary>
    Public Sub FillFotosMonster(ByRef lvForm As MonstersExtraInfoClass, _
                             ByVal liShow As Integer)
        'Show: in Project altijd 0, bij ophalen project ook 0
        'Is nodig omdat de functie FillHBV en de functie New bij opstarten verschillend gebruiken
        Dim liTeller As Integer
        Dim lsTekst As String
        Dim lsFile As String
        Dim licontrol As Integer
        Dim liNrControls As Integer
        Dim liindCheckInRAppoort As Boolean
        Dim liNrChildren As Integer
        Dim myObject As Object
        Dim liNrThumbWork As Integer
        Dim lsIndexWork As String
        Dim odayPnl As Object
        Dim llbSelectedIndexes() As Integer
        Dim liVolgnummer As Integer

        If liShow = -1 Then
            giNrobjThumbMonster = 0
            ReDim objThumbMonster(giNrobjThumbMonster)
            ReDim objThumbMonsterButtonDel(giNrobjThumbMonster)
            ReDim objThumbMonsterPnl(giNrobjThumbMonster)
            ReDim objThumbMonsterCheckInRapport(giNrobjThumbMonster)
            ReDim objThumbMonsterLegenda(giNrobjThumbMonster)
            ReDim objThumbMonsterButtonChange(giNrobjThumbMonster)
            ReDim objThumbMonsterLabelEnriaID(giNrobjThumbMonster)
            ReDim objThumbMonsterButtonRALVORIAMarker(giNrobjThumbMonster)

            ' The strip is hidden while it is rebuilt and made visible again only when the list
            ' has entries.
            lvForm.flowpanelFoto.Visible = False
            lvForm.flowpanelFoto.Controls.Clear()
            lvForm.flowpanelFoto.BorderStyle = BorderStyle.None
        End If
        If lvForm.lstMonsterFotos.Items.Count > 0 Then
            For liTeller = 0 To lvForm.lstMonsterFotos.Items.Count - 1
                ' Converts the 1-based liShow to the 0-based list index.
                If liShow > -1 Then
                    liTeller = liShow - 1
                    If liTeller > lvForm.lstMonsterFotos.Items.Count - 1 Then
                        liTeller = lvForm.lstMonsterFotos.Items.Count - 1
                    End If
                End If

                lsTekst = lvForm.lstMonsterFotos.Items.Item(liTeller).ToString
                lsFile = GetField(lsTekst, 3)
                If lsFile <> "" Then
                    If lsFile.IndexOf("\") = -1 Then
                        lsFile = gsDirProjectAktueel + lsFile
                    End If
                    If IsNothing(objThumbMonster) = False Then   '0.2
                        'Als hij leeg is, een exception genereren, die gevangen wordt
                        On Error Resume Next
                        giNrobjThumbMonster = objThumbMonster.Count - 1 '0.2
                        On Error GoTo 0
                    End If
                    giNrobjThumbMonster = giNrobjThumbMonster + 1 '0.2
                    ReDim Preserve objThumbMonster(giNrobjThumbMonster)
                    ReDim Preserve objThumbMonsterButtonDel(giNrobjThumbMonster)
                    ReDim Preserve objThumbMonsterPnl(giNrobjThumbMonster)
                    ReDim Preserve objThumbMonsterCheckInRapport(giNrobjThumbMonster)
                    ReDim Preserve objThumbMonsterLegenda(giNrobjThumbMonster)
                    ReDim Preserve objThumbMonsterButtonChange(giNrobjThumbMonster)
                    ReDim Preserve objThumbMonsterButtonEdit(giNrobjThumbMonster)
                    ReDim Preserve objThumbMonsterLabelEnriaID(giNrobjThumbMonster)
                    ReDim Preserve objThumbMonsterButtonRALVORIAMarker(giNrobjThumbMonster)
                    With lvForm
                        AddThumbNail("Monster", _
                                    giNrobjThumbMonster, _
                                    .flowpanelFoto, _
                                    lsFile, _
                                    GetField(lsTekst, 6), _
                                    GetField(lsTekst, 4), _
                                    GetField(lsTekst, 5), _
                                    objThumbMonsterPnl(giNrobjThumbMonster), _
                                    objThumbMonster(giNrobjThumbMonster), _
                                    objThumbMonsterButtonDel(giNrobjThumbMonster), _
                                    objThumbMonsterButtonChange(giNrobjThumbMonster), _
                                    objThumbMonsterButtonRALVORIAMarker(giNrobjThumbMonster), _
                                    objThumbMonsterCheckInRapport(giNrobjThumbMonster), _
                                    Nothing, _
                                    objThumbMonsterLegenda(giNrobjThumbMonster), _
                                    objThumbMonsterButtonEdit(giNrobjThumbMonster), _
                                    objThumbMonsterLabelEnriaID(giNrobjThumbMonster), _
                                    GetField(lsTekst, 7), _
                                    lvForm)

                    End With
                End If
                If liShow > -1 Then
                    Exit For
                End If
            Next
            lvForm.flowpanelFoto.Visible = True
        End If
        If giNrobjThumbMonster = 0 Then
            'Geen thumbnails, de button "btnAddFotoMonsters" op de juiste hoogte zetten
            lvForm.btnSelectFoto.Top = lvForm.lblAfbeelding.Top
            lvForm.btnSelectFoto.BringToFront()
            lvForm.btnMaakFoto.Top = lvForm.btnSelectFoto.Top
            lvForm.btnMaakFoto.BringToFront()
        Else
            lvForm.btnSelectFoto.Top = lvForm.lblAfbeelding.Top
            lvForm.btnMaakFoto.Top = lvForm.btnSelectFoto.Top
        End If
        lvForm.btnMaakFoto.Enabled = gbCameraAvailable 'Mogelijk dat hier Camera Is Nog NiveauX2 bijkomt
        ' The camera button is also disabled when gsButtonFotosNietTonen is "1", an exchange
        ' folder for photos is set and the program is not in preparation mode.
        If gsButtonFotosNietTonen = "1" And gsDirUitwisselmapFotos <> "" And gbModusVoorbereiding = False Then
            lvForm.btnMaakFoto.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Maps a .jht file name to the image file with the same base name. Extensions are tried in the
    ''' order .jpg, .jpeg, .bmp, .png, each checked under the project folder and as given; if none
    ''' exists the result is .jpg. Other names are returned unchanged. For example,
    ''' "P1_PHOTO_12.jht" with only "P1_PHOTO_12.png" in the project folder gives "P1_PHOTO_12.png",
    ''' and no folder is added to the result.
    ''' </summary>
    Public Function FileNameJHT2JPG(ByVal lsFile As String) As String
        Dim lsFileWork As String

        FileNameJHT2JPG = lsFile
        lsFileWork = lsFile

        If lsFileWork.ToLower.EndsWith(".jht") = False Then
            Exit Function
        End If
        lsFileWork = lsFileWork.Substring(0, lsFileWork.Length - 4)
        If File.Exists(gsDirProjectAktueel + lsFileWork + ".jpg") _
        OrElse File.Exists(lsFileWork + ".jpg") Then
            lsFileWork = lsFileWork + ".jpg"
        ElseIf File.Exists(gsDirProjectAktueel + lsFileWork + ".jpeg") _
        OrElse File.Exists(lsFileWork + ".jpeg") Then
            lsFileWork = lsFileWork + ".jpeg"
        ElseIf File.Exists(gsDirProjectAktueel + lsFileWork + ".bmp") _
        OrElse File.Exists(lsFileWork + ".bmp") Then
            lsFileWork = lsFileWork + ".bmp"
        ElseIf File.Exists(gsDirProjectAktueel + lsFileWork + ".png") _
        OrElse File.Exists(lsFileWork + ".png") Then
            lsFileWork = lsFileWork + ".png"
        Else
            lsFileWork = lsFileWork + ".jpg"
        End If
        FileNameJHT2JPG = lsFileWork
    End Function
    ''' <summary>
    ''' The reverse of FileNameJHT2JPG: swaps the extension for .jht only when that .jht file exists
    ''' under the project folder or at the given path. Otherwise the name comes back unchanged. For
    ''' example, "a.jpg" becomes "a.jht" when "a.jht" exists.
    ''' </summary>
    Public Function FileNameJPG2JHT(ByVal lsFile As String) As String
        Dim lsFileWork As String

        FileNameJPG2JHT = lsFile
        lsFileWork = lsFile

        If lsFileWork.ToLower.EndsWith(".jht") Then
            Exit Function
        End If
        ' A name without a dot, or with its only dot at the first character, is returned as is.
        If lsFileWork.LastIndexOf(".") < 1 Then
            Exit Function
        End If
        If File.Exists(gsDirProjectAktueel + lsFileWork.Substring(0, lsFileWork.LastIndexOf(".")) + ".jht") _
        OrElse File.Exists(lsFileWork.Substring(0, lsFileWork.LastIndexOf(".")) + ".jht") Then
            FileNameJPG2JHT = lsFileWork.Substring(0, lsFileWork.LastIndexOf(".")) + ".jht"
        Else
            FileNameJPG2JHT = lsFile
        End If
    End Function
    ''' <summary>
    ''' Runs the camera component for one session, writing to lsFileDir plus lsFileNaam. Returns
    ''' "OK" on success. "Error1" means the camera reported failure or threw, and InfoErrorPicture
    ''' is shown. "Error2", "Error3" and "Error4" are initialisation errors, each with its own
    ''' message. Any other initialisation result returns Nothing, which MakeFotoAll also treats as
    ''' not "OK".
    ''' </summary>
    Public Function MakeFotoCallCameraApp(ByVal lsFileDir As String, _
                                          ByVal lsFileNaam As String, _
                                          ByVal Form As System.Windows.Forms.Form, _
                                          ByVal InfoErrorPicture As String, _
                                          ByVal SingleShot As Boolean) As String
        If gbMakeDataDump Then ToDump("MakeFotoCallCameraApp Start")
        Dim myresult As RALVORIA.Camera.RALVORIA_Camera_Functions.initresult_Enum
        Dim myCamera As New RALVORIA.Camera.RALVORIA_Camera_Functions(gsActivatieCamera, myresult)
        If gbMakeDataDump Then ToDump("MakeFotoCallCameraApp initieren gedaan")
        Dim lsReturn As String
        ' Paths, icon, parent form and shot mode are set only after a successful initialisation;
        ' the camera is not shown otherwise.
        If myresult = RALVORIA.Camera.RALVORIA_Camera_Functions.initresult_Enum.ralvoriaInitOK Then
            If gbMakeDataDump Then ToDump("OK")
            If gbMakeDataDump Then ToDump(" lsFileDir:" & lsFileDir)
            myCamera.PhotoFilePath = lsFileDir
            If gbMakeDataDump Then ToDump(" lsFileNaam:" & lsFileNaam)
            myCamera.PhotoFileName = lsFileNaam
            If gbMakeDataDump Then ToDump(" gsDirConfig:" & gsDirConfig)
            myCamera.ConfigPath = gsDirConfig

            If gbMakeDataDump Then ToDump(" Form.Icon")
            myCamera.icon = Form.Icon

            If gbMakeDataDump Then ToDump(" Parent form")
            myCamera.Parent = Form

            If gbMakeDataDump Then ToDump(" Singleshot")
            myCamera.SingleShot = SingleShot

            If gbMakeDataDump Then ToDump(" before ShowCamera")
            ' An exception from ShowCamera is only logged; lsReturn then stays unset, which takes
            ' the "Error1" branch.
            Try
                lsReturn = myCamera.ShowCamera()
            Catch ex As System.Exception
                If gbMakeDataDump Then ToDump("Error: " + ex.Message.ToString)
            End Try

            If lsReturn = "OK" Then
                'Geslaagd
                MakeFotoCallCameraApp = "OK"
            Else
                'Niet OK
                MsgBox(InfoErrorPicture, MsgBoxStyle.Exclamation + MsgBoxStyle.ApplicationModal, gsSoftwareNaam)
                MakeFotoCallCameraApp = "Error1"
            End If
        ElseIf myresult = RALVORIA.Camera.RALVORIA_Camera_Functions.initresult_Enum.ralvoriaInitActivationError Then
            MsgBox("RALVORIA.Camera.dll is not activated or wrong activation code", MsgBoxStyle.Exclamation + MsgBoxStyle.ApplicationModal, gsSoftwareNaam)
            MakeFotoCallCameraApp = "Error2"
        ElseIf myresult = RALVORIA.Camera.RALVORIA_Camera_Functions.initresult_Enum.ralvoriaInitActiveError Then
            MsgBox("RALVORIA.Camera.dll is allready active", MsgBoxStyle.Exclamation + MsgBoxStyle.ApplicationModal, gsSoftwareNaam)
            MakeFotoCallCameraApp = "Error3"
        ElseIf myresult = RALVORIA.Camera.RALVORIA_Camera_Functions.initresult_Enum.ralvoriaInitUnknownError Then
            MsgBox("RALVORIA.Camera.dll throws an unknown error", MsgBoxStyle.Exclamation + MsgBoxStyle.ApplicationModal, gsSoftwareNaam)
            MakeFotoCallCameraApp = "Error4"
        End If
        If gbMakeDataDump Then ToDump("Vervolg A")
        ' Drops the reference and lets pending window messages run so the calling form repaints
        ' after the camera closes.
        Try
            myCamera = Nothing
            System.Windows.Forms.Application.DoEvents()
        Catch ex As System.Exception
        End Try
    End Function

End Module

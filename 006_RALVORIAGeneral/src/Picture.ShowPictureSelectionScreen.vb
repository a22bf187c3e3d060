' Builds and shows a modal picture picker, and fits caption text over a picture box.
' ShowPicturesSelectionScreen checks the picture entries, measures every image and description to
' size one common panel, and fills the form's flow panel with one panel per picture. Each panel
' holds a stretched thumbnail, a caption label and a hidden file-name label, all wired to the
' form's click handlers. After an OK close, the number after the last separator in the form's
' last-selected text picks the entry whose Description is returned. Each step is logged when a log
' file is set. SetBackGroundTextPictureBox sizes a label's font so its text fits inside a picture
' box.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.IO
Imports System.ComponentModel
Imports System.Text
Imports System.Drawing.Printing

Partial Public Class RALVORIA_General_Functions
#Region "Structure Print Preset"
#End Region
#Region "Enum's"
    Public Enum ShowPictureSelectionScreen_ResultCode
        OK
        NotActivated
        NoPictureData
        ErrorCreatingPanels
        NoPicturesCanBeAddedAsAnswer
        InvalidPictureData
    End Enum

#End Region
#Region "Structures"
    ''' <summary>
    ''' Description is both the caption shown and the value handed back as the selection, PicData
    ''' holds the encoded image bytes read by Image.FromStream, and FileName goes into a hidden
    ''' label on the panel.
    ''' </summary>
    Public Structure ShowPictureSelectionScreen_DataStructure
        Dim Description As String
        Dim Code As String
        Dim PicData() As Byte
        Dim PicDataRaw As String
        Dim FileName As String
    End Structure
    Public Structure ShowPictureSelectionScreen_ErrorStructure
        Dim Code As ShowPictureSelectionScreen_ResultCode
        Dim Message As String
    End Structure
#End Region
#Region "Public Functions"
    ''' <summary>
    ''' PictureData is read from index 1 to NrPictures, so index 0 is ignored and the array needs
    ''' NrPictures + 1 elements. SelectedPicture is cleared at the start and set only after an OK
    ''' close with a selection that parses.
    ''' </summary>
    Public Overridable Function ShowPicturesSelectionScreen(ByVal NrPictures As Integer, ByVal PictureData() As ShowPictureSelectionScreen_DataStructure, ByVal DefaultPicture As String, ByRef SelectedPicture As String, ByVal FormTitle As String, ByVal Icon As Icon, ByVal BackColorSelected As Color, ByVal Modus As String, ByVal ConfigurationFolder As String, Optional ByVal ThumbWidth As Integer = 225, Optional ByVal FontLabels As Font = Nothing) As ShowPictureSelectionScreen_ErrorStructure
        Dim liMaxHeightPanel As Integer
        Dim liHeights() As Integer
        Dim liMaxHeightLabel As Integer
        Dim liHeightText As Integer
        Dim liNrAdded As Integer
        Dim liHeight As Integer = 150
        Dim lblDescription As Label
        Dim lblFileName As Label
        Dim pbPicture As PictureBox
        Dim lResult As ShowPictureSelectionScreen_ErrorStructure
        Dim lsSelected As String
        Dim lfForm As PictureSelection.PictureSelectionForm
        Dim pnlPicture As Panel
        Dim lrScreen As Rectangle
        Dim g As Graphics
        Dim lsTextSize As SizeF
        Dim liIndex As Integer

        If AppConfig.LogFileName <> "" Then ToLog(StringResources.GetString(5664))
        lResult.Code = ShowPictureSelectionScreen_ResultCode.OK
        lResult.Message = ""
        SelectedPicture = ""
        If IsActivated = False Then
            lResult.Code = ShowPictureSelectionScreen_ResultCode.NotActivated
            If AppConfig.LogFileName <> "" Then ToLog(StringResources.GetString(5734))
            Return lResult
        End If
        ' A count of zero or less returns NoPictureData before PictureData is looked at.
        If IsNothing(NrPictures) OrElse NrPictures <= 0 Then
            lResult.Code = ShowPictureSelectionScreen_ResultCode.NoPictureData
            If AppConfig.LogFileName <> "" Then ToLog(StringResources.GetString(5828))
            Return lResult
        End If
        If IsNothing(PictureData) Then
            lResult.Code = ShowPictureSelectionScreen_ResultCode.InvalidPictureData
            lResult.Message = StringResources.GetString(5924)
            If AppConfig.LogFileName <> "" Then ToLog(StringResources.GetString(5972))
            Return lResult
        End If
        ' The first entry with an empty Description or no image bytes stops the call with
        ' InvalidPictureData and a message ending in its index. A Code of Nothing is replaced in
        ' the caller's own array, because an array passed ByVal is still shared.
        For i As Integer = 1 To NrPictures
            If IsNothing(PictureData(i).Description) OrElse PictureData(i).Description = "" Then
                lResult.Code = ShowPictureSelectionScreen_ResultCode.InvalidPictureData
                lResult.Message = StringResources.GetString(6082) & i.ToString
                If AppConfig.LogFileName <> "" Then ToLog(StringResources.GetString(6134) & lResult.Message)
                Return lResult
            End If
            If IsNothing(PictureData(i).PicData) Then
                lResult.Code = ShowPictureSelectionScreen_ResultCode.InvalidPictureData
                lResult.Message = StringResources.GetString(6248) & i.ToString
                If AppConfig.LogFileName <> "" Then ToLog(StringResources.GetString(6292) & lResult.Message)
                Return lResult
            End If
            If IsNothing(PictureData(i).Code) Then PictureData(i).Code = ""
        Next
        If IsNothing(DefaultPicture) Then DefaultPicture = ""
        ' Thumbnail widths below 50, or wider than the screen less 200, fall back to 225; on a
        ' 1280-pixel screen, 1100 is replaced while 1000 is kept.
        If IsNothing(ThumbWidth) OrElse ThumbWidth < 50 Then ThumbWidth = 225
        lrScreen = Screen.PrimaryScreen.Bounds
        If ThumbWidth > lrScreen.Width - 200 Then ThumbWidth = 225
        If IsNothing(FontLabels) Then FontLabels = New Font(StringResources.GetString(6406), 15)
        ' A missing font, or one larger than 50 points, is replaced by a 15-point resource font.
        If FontLabels.Size > 50 Then FontLabels = New Font(StringResources.GetString(6450), 15)
        ' An empty colour falls back to the system's inactive-caption gradient colour.
        If IsNothing(BackColorSelected) OrElse BackColorSelected = Color.Empty Then BackColorSelected = SystemColors.GradientInactiveCaption
        Cursor.Current = Cursors.WaitCursor
        lfForm = New PictureSelection.PictureSelectionForm
        ' The form shows a wait cursor while the panels are built; the cursor is reset just before
        ' the dialog opens.
        lfForm.UseWaitCursor = True
        lfForm.Cursor = Cursors.WaitCursor
        liMaxHeightLabel = 23
        Try
            For i As Integer = 1 To NrPictures
                g = lfForm.CreateGraphics
                ' MeasureString with ThumbWidth as the layout width wraps the description, so the
                ' measured height counts every wrapped line.
                lsTextSize = g.MeasureString(PictureData(i).Description, FontLabels, ThumbWidth)
                g.Dispose()
                liHeightText = CInt(Math.Ceiling(lsTextSize.Height))
                If liHeightText > liMaxHeightLabel Then liMaxHeightLabel = liHeightText
            Next
        Catch ex As Exception
            If AppConfig.LogFileName <> "" Then ToLog(StringResources.GetString(6494) & ex.Message)
        End Try
        ' Heights are indexed like PictureData, from 1.
        ReDim liHeights(NrPictures)
        For i As Integer = 1 To NrPictures
            Try
                pbPicture = New PictureBox
                With pbPicture
                    .SizeMode = PictureBoxSizeMode.AutoSize
                    .Image = Image.FromStream(New MemoryStream(PictureData(i).PicData))
                    ' The thumbnail height at ThumbWidth with the aspect ratio kept: an 800 by 600
                    ' image at width 225 gives 600 / (800 / 225) = 168.75, which CInt rounds to
                    ' 169.
                    liHeights(i) = CInt(.Height / (.Width / ThumbWidth))
                    ' The measured image is disposed here and loaded again when its panel is
                    ' built.
                    .Image.Dispose()
                End With
                pbPicture.Dispose()
                g = lfForm.CreateGraphics
                lsTextSize = g.MeasureString(PictureData(i).Description, FontLabels, ThumbWidth)
                g.Dispose()
                liHeightText = CInt(Math.Ceiling(lsTextSize.Height))
                If liHeightText > liMaxHeightLabel Then liMaxHeightLabel = liHeightText
                ' liMaxHeightPanel ends as the tallest thumbnail plus its own wrapped caption, and
                ' it sets one height for every panel. A picture that can't be loaded is only
                ' logged here, and its height stays 0.
                If liHeights(i) + liHeightText > liMaxHeightPanel Then liMaxHeightPanel = liHeights(i) + liHeightText
            Catch ex As Exception
                If AppConfig.LogFileName <> "" Then ToLog(StringResources.GetString(6612) & ex.Message)
            End Try
        Next
        With lfForm
            .SetTitleText(FormTitle)
            .SetViewMode(Modus)
            .SetConfigurationFolder(ConfigurationFolder)
            If Not IsNothing(Icon) Then
                Try
                    .Icon = Icon
                Catch ex As Exception
                End Try
            End If
            .SetSelectionColor(BackColorSelected)
            liNrAdded = 0
            Try
                ' Each picture is built in its own Try, so a bad one is logged and skipped while
                ' the rest are still added; the outer Try catches failures around the flow panel
                ' itself.
                With .GetFlowPanelPictures()
                    .Controls.Clear()
                    .BorderStyle = BorderStyle.None
                    .BackColor = Color.Transparent
                    For i As Integer = 1 To NrPictures
                        Try
                            pbPicture = New PictureBox
                            With pbPicture
                                .Visible = False
                                .SizeMode = PictureBoxSizeMode.AutoSize
                                ' The image is loaded at its natural size, then switched to
                                ' StretchImage with the precomputed height and ThumbWidth, so all
                                ' thumbnails share one width and keep their proportions.
                                .Image = Image.FromStream(New MemoryStream(PictureData(i).PicData))
                                liHeight = liHeights(i)
                                .SizeMode = PictureBoxSizeMode.StretchImage
                                .Height = liHeight
                                .Width = ThumbWidth
                                ' The expression comes to 3 whatever ThumbWidth is.
                                .Location = New Point(CInt((ThumbWidth + 6 - ThumbWidth) / 2), 3)
                                ' The picture, caption and file-name controls each carry the index
                                ' i in their names, three times, between resource strings.
                                .Name = StringResources.GetString(6716) & i & StringResources.GetString(6728) & i & StringResources.GetString(6746) & i
                                .Visible = True
                                ' Clicks on the picture, the caption and the panel all go to the
                                ' form's own handlers.
                                AddHandler .Click, AddressOf lfForm.OnPictureClicked
                            End With
                            lblDescription = New Label
                            With lblDescription
                                .Visible = False
                                .Font = FontLabels
                                .Text = PictureData(i).Description
                                .Left = 3
                                .Width = ThumbWidth
                                ' The caption sits 4 pixels below the thumbnail, and its height is
                                ' the wrapped text height plus 8.
                                .Top = pbPicture.Top + pbPicture.Height + 4
                                g = lfForm.CreateGraphics
                                lsTextSize = g.MeasureString(PictureData(i).Description, FontLabels, ThumbWidth)
                                g.Dispose()
                                liHeightText = CInt(Math.Ceiling(lsTextSize.Height))
                                .Height = liHeightText + 8
                                .TextAlign = ContentAlignment.TopCenter
                                .Name = StringResources.GetString(6752) & i & StringResources.GetString(6766) & i & StringResources.GetString(6784) & i
                                .Visible = True
                                .BackColor = Color.Transparent
                                AddHandler .Click, AddressOf lfForm.OnLabelClicked
                            End With
                            lblFileName = New Label
                            With lblFileName
                                ' The file-name label is never made visible; it only carries
                                ' FileName inside the panel.
                                .Visible = False
                                .Text = PictureData(i).FileName
                                .Left = 3
                                .Width = 3
                                .Top = 3
                                .Name = StringResources.GetString(6790) & i & StringResources.GetString(6820) & i & StringResources.GetString(6838) & i
                            End With
                            g = lfForm.CreateGraphics
                            lsTextSize = g.MeasureString(PictureData(i).Description, FontLabels, ThumbWidth)
                            g.Dispose()
                            liMaxHeightLabel = CInt(Math.Ceiling(lsTextSize.Height))
                            pnlPicture = New Panel
                            With pnlPicture
                                ' Every panel gets the same size, the tallest content plus 20 high
                                ' and ThumbWidth plus 9 wide, so the flow panel lines them up
                                ' evenly; for example, a 169-pixel thumbnail with a 46-pixel
                                ' caption gives panels 235 high.
                                .Height = liMaxHeightPanel + 20
                                .Width = ThumbWidth + 9
                                .Location = New Point(3, 3)
                                .BorderStyle = BorderStyle.FixedSingle
                                .Name = StringResources.GetString(6844) & i
                                AddHandler .Click, AddressOf lfForm.OnPanelClicked
                            End With
                            pnlPicture.Controls.Add(pbPicture)
                            pnlPicture.Controls.Add(lblDescription)
                            pnlPicture.Controls.Add(lblFileName)
                            .Controls.Add(pnlPicture)
                            ' Only panels that actually reached the flow panel are counted.
                            liNrAdded += 1
                        Catch ex As Exception
                            If AppConfig.LogFileName <> "" Then ToLog(StringResources.GetString(6860) & i & StringResources.GetString(6978) & ex.Message)
                        End Try
                    Next
                End With
            Catch ex As Exception
                ' A failure outside the per-picture blocks disposes the form and returns
                ' ErrorCreatingPanels with the exception message.
                lResult.Code = ShowPictureSelectionScreen_ResultCode.ErrorCreatingPanels
                lResult.Message = ex.Message
                If AppConfig.LogFileName <> "" Then ToLog(StringResources.GetString(6984) & lResult.Message)
                lfForm.Dispose()
                Return lResult
            End Try
            ' When every picture failed, the form isn't shown.
            If liNrAdded < 1 Then
                lResult.Code = ShowPictureSelectionScreen_ResultCode.NoPicturesCanBeAddedAsAnswer
                If AppConfig.LogFileName <> "" Then ToLog(StringResources.GetString(7098))
                lfForm.Dispose()
                Return lResult
            End If
            ' The first picture whose Description equals DefaultPicture is preselected through the
            ' form, using a resource name plus its index.
            If DefaultPicture <> "" Then
                Try
                    For i As Integer = 1 To NrPictures
                        If PictureData(i).Description = DefaultPicture Then
                            lfForm.SelectPicture(StringResources.GetString(7226) & i, i.ToString)
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                    If AppConfig.LogFileName <> "" Then ToLog(StringResources.GetString(7242))
                End Try
            End If
            Cursor.Current = Cursors.Default
            ' The form is sized to the primary screen less 100 pixels in each direction.
            .Width = lrScreen.Width - 100
            .Height = lrScreen.Height - 100
            lfForm.UseWaitCursor = False
            lfForm.Cursor = Cursors.Default
            ' Only an OK close reads the selection; any other close leaves SelectedPicture empty
            ' with the result still OK.
            If .ShowDialog() = DialogResult.OK Then
                If AppConfig.LogFileName <> "" Then ToLog(StringResources.GetString(7360))
                Try
                    lsSelected = .GetLblLastSelected().Text
                    If AppConfig.LogFileName <> "" Then ToLog(StringResources.GetString(7450) & lsSelected)
                    ' The selected text must contain the separator after its first character. The
                    ' number after the last separator is the index into PictureData, and text that
                    ' doesn't convert leaves -1, meaning no selection.
                    If lsSelected.LastIndexOf(StringResources.GetString(7544)) > 0 Then
                        liIndex = -1
                        Try
                            liIndex = CInt(lsSelected.Substring(lsSelected.LastIndexOf(StringResources.GetString(7550)) + 1))
                        Catch ex As Exception
                        End Try
                        If AppConfig.LogFileName <> "" Then ToLog(StringResources.GetString(7556) & liIndex)
                        If liIndex > -1 Then
                            ' An index outside PictureData throws here; the Catch logs it and
                            ' SelectedPicture stays empty.
                            SelectedPicture = PictureData(liIndex).Description
                            If AppConfig.LogFileName <> "" Then ToLog(StringResources.GetString(7668) & SelectedPicture)
                        End If
                    End If
                Catch ex As Exception
                    If AppConfig.LogFileName <> "" Then ToLog(StringResources.GetString(7762))
                End Try
            End If
        End With
        Try
            lfForm.Dispose()
            lfForm = Nothing
        Catch ex As Exception
            If AppConfig.LogFileName <> "" Then ToLog(StringResources.GetString(7886) & ex.Message)
        End Try
        If AppConfig.LogFileName <> "" Then ToLog(StringResources.GetString(7976))
        Return lResult
    End Function

    ''' <summary>
    ''' Places Label over PictureBox as a transparent, centred grey caption and picks the largest
    ''' font at which Text fits the box height, then reduces it by three points. It returns False
    ''' when an argument is Nothing, the label can't be reset, the final size is below 5, or
    ''' anything throws. The label is left hidden, so showing it is up to the caller.
    ''' </summary>
    Public Overridable Function SetBackGroundTextPictureBox(ByVal Text As String, ByRef Label As Label, ByRef PictureBox As PictureBox, ByVal Form As Form) As Boolean
        '###################################################################################
        'https://www.codeproject.com/Questions/54295/VB-Adjust-font-size-to-fit-label
        '###################################################################################
        Dim Fnt As Font

        Dim FontSize As Integer = 15
        If IsNothing(Text) OrElse IsNothing(Label) OrElse IsNothing(PictureBox) OrElse IsNothing(Form) Then Return False
        Try
            Label.Text = ""
            Label.Visible = False
        Catch ex As Exception
            Return False
        End Try
        Try

            With Label
                ' Parenting the label to the picture box lets its transparent background show the
                ' picture rather than the form.
                .Parent = PictureBox
                .Visible = False
                .BackColor = Color.Transparent
                .Width = PictureBox.Width
                .Height = PictureBox.Height
                .TextAlign = ContentAlignment.MiddleCenter
                .BringToFront()
                .ForeColor = Color.Gray
                .Text = Text

                .Location = New Point(0, 0)

                Dim g As Graphics = Form.CreateGraphics

                Fnt = New Font("", FontSize)
                ' Sizes are tried from 50 downward, and the first whose wrapped height is below
                ' the box height is kept and then reduced by 3. For example, text that first fits
                ' at 20 ends at 17, and a first fit at 8 gives 5, which is kept. A first fit at 7
                ' gives 4, and text that never fits ends at 1; both are rejected below.
                For nFontSize = 50 To 1 Step -1
                    Fnt.Dispose()
                    Fnt = New Font("", nFontSize)
                    FontSize = nFontSize
                    Dim TextSize As SizeF = g.MeasureString(Text, Fnt, PictureBox.Width)
                    Dim TextHeight As Integer = CType(Math.Ceiling(TextSize.Height), Integer)
                    If TextHeight < PictureBox.Height Then
                        FontSize = nFontSize
                        If nFontSize > 4 Then
                            FontSize = FontSize - 3
                            Fnt.Dispose()
                            Fnt = New Font("", nFontSize - 3)
                        End If
                        Exit For
                    End If
                Next
                g.Dispose()
                ' The font is assigned before the size test, so a rejected label keeps the small
                ' font with its text cleared.
                .Font = Fnt
                If FontSize < 5 Then
                    Label.Text = ""
                    Return False
                End If
            End With
        Catch ex As Exception
            ' On an exception the label text becomes a fixed notice and False is returned.
            Label.Text = "Text size too large"
            Return False
        End Try
        Return True
    End Function


#End Region

End Class

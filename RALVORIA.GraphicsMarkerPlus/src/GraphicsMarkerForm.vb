Namespace Global.RALVORIAGraphicsMarker

    ''' <summary>
    ''' The marker's editor: the image fitted to the window with its marks. Drag to draw the chosen
    ''' shape; with Tekst, a click places the text of the box. Opslaan writes the .GDT and .jht.
    ''' </summary>
    Friend Class GraphicsMarkerForm
        Inherits Form

        ''' <summary>
        ''' The marker supplies the offered texts and the on-screen keyboard, and it writes the .GDT
        ''' and .jht files on save.
        ''' </summary>
        Private ReadOnly mMarker As RALVORIA_Marker_functions
        Private ReadOnly msFile As String
        Private ReadOnly mImage As Bitmap
        ''' <summary>
        ''' This is the list passed in by the caller, edited in place. Drawing appends to its end,
        ''' Undo removes its last entry, and SaveMarks writes it.
        ''' </summary>
        Friend ReadOnly Marks As List(Of GraphicMark)
        Private msKind As String = "RECT"
        Private mColor As Color = Color.Red
        ''' <summary>
        ''' This is the mark being dragged. It is Nothing between drags, and Canvas_Paint draws it
        ''' on top of the saved marks.
        ''' </summary>
        Private mNew As GraphicMark
        Private ReadOnly mCanvas As New PictureBox
        Private ReadOnly mcmbText As New ToolStripComboBox
        Private ReadOnly mTools As New ToolStrip

        Public Sub New(ByVal Marker As RALVORIA_Marker_functions, ByVal lsFile As String, ByVal lImage As Bitmap, ByVal lMarks As List(Of GraphicMark))
            mMarker = Marker
            msFile = lsFile
            mImage = lImage
            Marks = lMarks
            Text = "RALVORIA Graphics Marker - " & IO.Path.GetFileName(lsFile.Replace("\", "/"))
            Size = New Size(1000, 750)
            ' Each tool button's Tag holds its kind string. Tool_Click reads it, and it also uses
            ' the Tag to tell shape buttons from the other toolbar items. Rectangle starts
            ' checked.
            For Each lsTool As String() In New String()() {New String() {"Rechthoek", "RECT"}, New String() {"Ellips", "ELLIPSE"}, New String() {"Pijl", "ARROW"}, New String() {"Tekst", "TEXT"}}
                Dim lButton As New ToolStripButton(lsTool(0)) With {.Tag = lsTool(1), .Checked = (lsTool(1) = msKind)}
                AddHandler lButton.Click, AddressOf Tool_Click
                mTools.Items.Add(lButton)
            Next
            mcmbText.Width = 250
            ' The list is refilled on every drop-down, so texts the marker gained after the editor
            ' opened, such as through TextSelectionAdd, appear.
            AddHandler mcmbText.DropDown, Sub() FillTexts()
            AddHandler mcmbText.Enter, Sub() mMarker.ShowKeyboard()
            FillTexts()
            mTools.Items.Add(mcmbText)
            mTools.Items.Add(New ToolStripButton("Kleur", Nothing, AddressOf Colour_Click))
            mTools.Items.Add(New ToolStripButton("Ongedaan maken", Nothing, AddressOf Undo_Click))
            mTools.Items.Add(New ToolStripSeparator)
            mTools.Items.Add(New ToolStripButton("Opslaan", Nothing, AddressOf Save_Click) With {.Name = "Opslaan"})
            mTools.Items.Add(New ToolStripButton("Annuleren", Nothing, Sub() Close()))
            mCanvas.Dock = DockStyle.Fill
            mCanvas.BackColor = Color.DimGray
            AddHandler mCanvas.Paint, AddressOf Canvas_Paint
            AddHandler mCanvas.MouseDown, AddressOf Canvas_MouseDown
            AddHandler mCanvas.MouseMove, AddressOf Canvas_MouseMove
            AddHandler mCanvas.MouseUp, AddressOf Canvas_MouseUp
            ' A new canvas size changes ImageScale, so the whole view must be repainted.
            AddHandler mCanvas.Resize, Sub() mCanvas.Invalidate()
            Controls.Add(mCanvas)
            Controls.Add(mTools)
        End Sub

        ''' <summary>
        ''' SaveGraphic can throw. Save_Click and SaveData each catch this.
        ''' </summary>
        Friend Sub SaveMarks()
            mMarker.SaveGraphic(msFile, Marks)
        End Sub

        Private Sub FillTexts()
            mcmbText.Items.Clear()
            mcmbText.Items.AddRange(mMarker.OfferedTexts().ToArray())
        End Sub

        ''' <summary>How many screen pixels an image pixel takes: the image fits the canvas.</summary>
        Private Function ImageScale() As Single
            ' The smaller ratio fits the whole image while keeping its aspect ratio. For example,
            ' a 2000x1500 image on a 1000x600 canvas gives min(0.5, 0.4) = 0.4. The 0.01 floor
            ' keeps ToImage from dividing by zero when the canvas has no size.
            Return Math.Max(0.01F, Math.Min(CSng(mCanvas.ClientSize.Width / mImage.Width), CSng(mCanvas.ClientSize.Height / mImage.Height)))
        End Function

        Private Function ToImage(ByVal e As MouseEventArgs) As Point
            ' This undoes ImageScale, so at scale 0.4 a click at (100, 40) becomes image point
            ' (250, 100). No offset is needed because Canvas_Paint draws the image at the top-left
            ' corner.
            Return New Point(CInt(e.X / ImageScale()), CInt(e.Y / ImageScale()))
        End Function

        Private Sub Canvas_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)
            ' Marks are drawn in image pixels under this transform, the same way Render draws
            ' them. This is why the screen matches the saved .jht.
            e.Graphics.ScaleTransform(ImageScale(), ImageScale())
            e.Graphics.DrawImage(mImage, 0, 0, mImage.Width, mImage.Height)
            For Each lMark As GraphicMark In Marks
                lMark.Draw(e.Graphics)
            Next
            If mNew IsNot Nothing Then mNew.Draw(e.Graphics)
        End Sub

        Private Sub Canvas_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
            If e.Button <> MouseButtons.Left Then Exit Sub
            Dim lPoint As Point = ToImage(e)
            ' The pen width grows with the image width: a 2000 px wide image gives 8, and anything
            ' under 750 px gives the minimum of 2. The combo text is captured at the moment of the
            ' press.
            mNew = New GraphicMark With {.Kind = msKind, .Color = mColor, .PenWidth = Math.Max(2, mImage.Width \ 250), .X1 = lPoint.X, .Y1 = lPoint.Y, .X2 = lPoint.X, .Y2 = lPoint.Y, .Text = mcmbText.Text}
            ' A text mark is placed by a single click, with no drag. An empty text box adds
            ' nothing.
            If msKind = "TEXT" Then
                If mNew.Text <> "" Then Marks.Add(mNew)
                mNew = Nothing
                mCanvas.Invalidate()
            End If
        End Sub

        Private Sub Canvas_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
            If mNew Is Nothing Then Exit Sub
            Dim lPoint As Point = ToImage(e)
            mNew.X2 = lPoint.X
            mNew.Y2 = lPoint.Y
            mCanvas.Invalidate()
        End Sub

        Private Sub Canvas_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
            If mNew Is Nothing Then Exit Sub
            ' A click with no movement would give a zero-size shape, so it is dropped.
            If mNew.X1 <> mNew.X2 OrElse mNew.Y1 <> mNew.Y2 Then Marks.Add(mNew)
            mNew = Nothing
            mCanvas.Invalidate()
        End Sub

        Private Sub Tool_Click(ByVal sender As Object, ByVal e As EventArgs)
            msKind = CStr(CType(sender, ToolStripButton).Tag)
            For Each lItem As ToolStripItem In mTools.Items
                ' Only the shape buttons carry a Tag, so the other buttons are never checked.
                If TypeOf lItem Is ToolStripButton AndAlso lItem.Tag IsNot Nothing Then CType(lItem, ToolStripButton).Checked = (lItem Is sender)
            Next
        End Sub

        Private Sub Colour_Click(ByVal sender As Object, ByVal e As EventArgs)
            Using lDialog As New ColorDialog With {.Color = mColor}
                ' The new colour applies only to marks drawn afterwards.
                If lDialog.ShowDialog(Me) = DialogResult.OK Then mColor = lDialog.Color
            End Using
        End Sub

        Private Sub Undo_Click(ByVal sender As Object, ByVal e As EventArgs)
            If Marks.Count > 0 Then Marks.RemoveAt(Marks.Count - 1)
            mCanvas.Invalidate()
        End Sub

        ''' <summary>
        ''' Setting DialogResult to OK makes ShowDialog in EditGraphic report OK. If saving fails,
        ''' the form stays open and the marks are kept.
        ''' </summary>
        Private Sub Save_Click(ByVal sender As Object, ByVal e As EventArgs)
            Try
                SaveMarks()
                DialogResult = DialogResult.OK
                Close()
            Catch ex As Exception
                MessageBox.Show(Me, "Opslaan is mislukt: " & ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            ' The form owns the bitmap it was given and releases it here.
            If disposing Then mImage.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace

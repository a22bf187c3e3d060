Imports System.IO
Imports System.Reflection
Imports RALVORIA.GraphicsMarkerPlus
Imports RALVORIAGraphicsMarker
Imports Xunit

Namespace Marker

    ' The editors are forms: these tests run one at a time, on a display (xvfb-run).
    <Collection("Forms")>
    Public Class MarkerFunctionsTests
        Implements IDisposable

        ''' <summary>
        ''' Ends with a separator, so file names are appended directly. Each test gets its own
        ''' folder, which Dispose deletes.
        ''' </summary>
        Private ReadOnly msTemp As String = Path.Combine(Path.GetTempPath, "marker_" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar

        Public Sub New()
            Directory.CreateDirectory(msTemp)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Directory.Delete(msTemp, True)
        End Sub

        ' Only the tests pass the library's activation codes.
        Private Function ActivatedMarker(ByVal lsFilename As String) As RALVORIA_Marker_functions
            ' Filename is the bare photo name and FilePath is the folder it is in; the marker
            ' files are expected next to the photo.
            Return New RALVORIA_Marker_functions With {.Activation = "RALVORIA-MARKER-3H7D-K9P2-W6X4", .Filename = lsFilename, .FilePath = msTemp}
        End Function

        ''' <summary>
        ''' Fills a 1000 by 500 bitmap with one colour and saves it in the given format, so pixel
        ''' checks can tell drawn marks from the background.
        ''' </summary>
        Private Shared Sub MakeImage(ByVal lsFile As String, ByVal lColor As Color, ByVal lFormat As Imaging.ImageFormat)
            Using lBitmap As New Bitmap(1000, 500), lGraphics As Graphics = Graphics.FromImage(lBitmap)
                lGraphics.Clear(lColor)
                lBitmap.Save(lsFile, lFormat)
            End Using
        End Sub

        ''' <summary>
        ''' The Using block disposes the bitmap, so the file is not held open when a later call
        ''' writes it again.
        ''' </summary>
        Private Shared Function PixelOf(ByVal lsFile As String, ByVal x As Integer, ByVal y As Integer) As Color
            Using lBitmap As New Bitmap(lsFile)
                Return lBitmap.GetPixel(x, y)
            End Using
        End Function

        ''' <summary>Runs the action on the editor once it is on screen (inside its modal loop).</summary>
        Private Shared Sub WhenShown(ByVal lAction As Action(Of GraphicsMarkerForm))
            ' EditGraphic runs the editor modally and blocks the test. A forms timer still ticks
            ' inside that modal loop, so it must be started before EditGraphic is called. Every
            ' 100 ms it looks for an open, visible editor. Once it finds one, it disposes itself
            ' so the action runs only once, then runs the action on that form.
            Dim lTimer As New Timer With {.Interval = 100}
            AddHandler lTimer.Tick, Sub()
                                        Dim lForm As GraphicsMarkerForm = Application.OpenForms.OfType(Of GraphicsMarkerForm)().FirstOrDefault()
                                        If lForm Is Nothing OrElse Not lForm.Visible Then Exit Sub
                                        lTimer.Dispose()
                                        lAction(lForm)
                                    End Sub
            lTimer.Start()
        End Sub

        Private Shared Function Tools(ByVal lForm As Form) As ToolStrip
            ' Single throws if the form has no tool strip or more than one.
            Return lForm.Controls.OfType(Of ToolStrip)().Single()
        End Function

        ''' <summary>The user's mouse on the drawing: the events the form handles.</summary>
        Private Shared Sub Mouse(ByVal lForm As Form, ByVal lsEvent As String, ByVal x As Integer, ByVal y As Integer)
            ' Calls the protected OnMouseDown, OnMouseMove or OnMouseUp of Control by reflection
            ' on the form's only PictureBox. This raises the same event a left-button mouse would,
            ' at (x, y) on the canvas.
            Dim lCanvas As PictureBox = lForm.Controls.OfType(Of PictureBox)().Single()
            GetType(Control).GetMethod("On" & lsEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lCanvas, New Object() {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
        End Sub

        <Fact>
        Public Sub AMarkIsSavedOnThePhotoAndShownAgain()
            MakeImage(msTemp & "P1_PHOTO_3.jpg", Color.White, Imaging.ImageFormat.Jpeg)
            Dim lMarker As RALVORIA_Marker_functions = ActivatedMarker("P1_PHOTO_3.jpg")
            ' A drag from (100,100) to (300,200) draws one mark. Clicking Opslaan then saves it
            ' and closes the editor, which ends EditGraphic.
            WhenShown(Sub(lForm)
                          Mouse(lForm, "MouseDown", 100, 100)
                          Mouse(lForm, "MouseMove", 300, 200)
                          Mouse(lForm, "MouseUp", 300, 200)
                          Tools(lForm).Items("Opslaan").PerformClick()
                      End Sub)
            lMarker.EditGraphic()

            Assert.Equal("OK", lMarker.GetResult.Result)
            ' Saving writes a .GDT file beside the photo: a header line of "0", a title and the
            ' photo's name, then one line per mark.
            Dim lsLines() As String = File.ReadAllLines(msTemp & "P1_PHOTO_3.GDT")
            Assert.Equal("0|RALVORIA Graphics Marker|P1_PHOTO_3.jpg", lsLines(0))
            Dim lMark As GraphicMark = GraphicMark.FromLine(lsLines(1))
            Assert.Equal("RECT", lMark.Kind)
            ' The drag was 200 wide; the range leaves room for the mapping from canvas to image
            ' coordinates.
            Assert.InRange(lMark.X2 - lMark.X1, 150, 250)
            ' The .jht file is the marked image. At the mark's left edge, half way down, the pixel
            ' is red (R over 180, G under 100). The centre stays white (G over 200), so the
            ' rectangle is drawn as an outline only.
            Dim lEdge As Color = PixelOf(msTemp & "P1_PHOTO_3.jht", lMark.X1, (lMark.Y1 + lMark.Y2) \ 2)
            Assert.True(lEdge.R > 180 AndAlso lEdge.G < 100, lEdge.ToString)
            Dim lInside As Color = PixelOf(msTemp & "P1_PHOTO_3.jht", (lMark.X1 + lMark.X2) \ 2, (lMark.Y1 + lMark.Y2) \ 2)
            Assert.True(lInside.G > 200, lInside.ToString)

            ' Opened again, the editor shows the saved mark; closing it keeps the files.
            Dim liMarksShown As Integer = -1
            ' Opened again, the editor has loaded the one saved mark. Closing without Opslaan
            ' gives CANCEL.
            WhenShown(Sub(lForm)
                          liMarksShown = lForm.Marks.Count
                          lForm.Close()
                      End Sub)
            lMarker.EditGraphic()
            Assert.Equal(1, liMarksShown)
            Assert.Equal("CANCEL", lMarker.GetResult.Result)
        End Sub

        <Fact>
        Public Sub TheMarkedImageIsMadeAnewFromAnEditedPhoto()
            MakeImage(msTemp & "P1_PHOTO_4.jpg", Color.Blue, Imaging.ImageFormat.Jpeg)
            Dim lMarker As RALVORIA_Marker_functions = ActivatedMarker("P1_PHOTO_4.jpg")
            ' With no .GDT beside the photo, CreateGraphic gives ERROR and writes no marked image.
            lMarker.CreateGraphic(msTemp & "P1_PHOTO_4.jpg", msTemp & "P1_PHOTO_4.jht", "")
            Assert.Equal("ERROR", lMarker.GetResult.Result)
            Assert.False(File.Exists(msTemp & "P1_PHOTO_4.jht"))

            ' A hand-written .GDT with one red ellipse line, whose last four numbers give the box
            ' from (100,100) to (300,300).
            File.WriteAllText(msTemp & "P1_PHOTO_4.GDT", "0|RALVORIA Graphics Marker|P1_PHOTO_4.jpg" & vbCrLf & "1|ELLIPSE|" & Color.Red.ToArgb & "|6|100|100|300|300|" & vbCrLf)
            lMarker.CreateGraphic(msTemp & "P1_PHOTO_4.jpg", msTemp & "P1_PHOTO_4.jht", "")
            Assert.Equal("OK", lMarker.GetResult.Result)
            ' The box's centre x is (100+300)/2 = 200 and its top is y = 100. So (200,101) lies on
            ' the red outline, while the centre (200,200) keeps the photo's blue.
            Assert.True(PixelOf(msTemp & "P1_PHOTO_4.jht", 200, 101).R > 180)
            Assert.True(PixelOf(msTemp & "P1_PHOTO_4.jht", 200, 200).B > 180)
        End Sub

        <Fact>
        Public Sub ThePlusMarkerPlacesTheProjectsTextsAndSavesItsOpenDrawingsOnClose()
            MakeImage(msTemp & "Plattegrond.png", Color.White, Imaging.ImageFormat.Png)
            Dim lbOk As Boolean
            ' The constructor reports through lbOk whether its code activated it.
            Dim lPlus As New RALVORIA_GraphicsMarkerPlus_Functions("RALVORIA-GMPLUS-8T2C-M5V7-J3Q6", lbOk, msTemp, 0, 0, "")
            Assert.True(lbOk)
            ' Entries are "text|code|number". Removing by text drops Kelder, so only Vloerzeil is
            ' offered.
            lPlus.TextSelectionAdd = "Vloerzeil|BRON|0"
            lPlus.TextSelectionAdd = "Kelder|UKN2|0"
            lPlus.TextSelectionRemove = "Kelder"
            lPlus.Filename = msTemp & "Plattegrond.png"
            ' Here EditGraphic does not block: the editor is added to Editors, and DoEvents lets
            ' it show.
            lPlus.EditGraphic()
            Dim lForm As GraphicsMarkerForm = lPlus.Editors.Single()
            Application.DoEvents()

            ' The Tekst button switches the editor to placing texts from its combo box, which
            ' lists only the remaining entry.
            Tools(lForm).Items.OfType(Of ToolStripButton)().First(Function(lButton) lButton.Text = "Tekst").PerformClick()
            Dim lTexts As ToolStripComboBox = Tools(lForm).Items.OfType(Of ToolStripComboBox)().Single()
            Assert.Equal(New String() {"Vloerzeil"}, lTexts.Items.Cast(Of String)().ToArray())
            lTexts.Text = "Vloerzeil"
            ' One click on the canvas places the chosen text.
            Mouse(lForm, "MouseDown", 50, 50)
            ' MLTCLOSE closes the open editors and saves their drawings. Afterwards Editors is
            ' empty and both the .GDT and the .jht exist.
            lPlus.closeApp("MLTCLOSE")

            Assert.Empty(lPlus.Editors)
            Dim lsLines() As String = File.ReadAllLines(msTemp & "Plattegrond.GDT")
            ' The header's second field contains "(GM+)" after its first character.
            Assert.True(lsLines(0).Split("|"c)(1).IndexOf("(GM+)") > 0)
            Assert.Equal("Vloerzeil", GraphicMark.FromLine(lsLines(1)).Text)
            Assert.True(File.Exists(msTemp & "Plattegrond.jht"))
        End Sub

        <Fact>
        Public Sub WithoutTheActivationCodeNothingIsMarked()
            MakeImage(msTemp & "P1_PHOTO_5.jpg", Color.White, Imaging.ImageFormat.Jpeg)
            ' An activation value that does not activate. EditGraphic returns ERROR with a message
            ' and opens no modal editor, which is why no WhenShown is needed.
            Dim lMarker As New RALVORIA_Marker_functions With {.Activation = "YOUR_MARKER_ACTIVATION_CODE", .Filename = "P1_PHOTO_5.jpg", .FilePath = msTemp}
            lMarker.EditGraphic()
            Assert.Equal("ERROR", lMarker.GetResult.Result)
            Assert.NotEqual("", lMarker.GetResult.Message)

            ' lbOk starts as True, so the assertion proves the constructor sets it to False.
            Dim lbOk As Boolean = True
            Dim lPlus As New RALVORIA_GraphicsMarkerPlus_Functions("YOUR-GRAPHICSMARKERPLUS-ACCESS-KEY", lbOk, msTemp, 0, 0, "")
            Assert.False(lbOk)
        End Sub

    End Class

End Namespace

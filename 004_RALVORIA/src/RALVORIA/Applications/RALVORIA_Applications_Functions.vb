' Provides activation gating, log file setup and two kinds of borderless splash windows for a
' WinForms application, keeping all state in the shared AppState object. The constructor checks an
' activation code, creates AppState.DataFieldReader and loads the central config. Every splash
' method returns or exits early unless AppState.IsActivated is true. Callers show a splash with
' SplashScreenShow or SplashScreenBadgeShow, update it through the matching SetProgress method,
' then pass the start time to the matching Hide method. The Hide method keeps the window up for a
' minimum time before disposing it. Splash logging goes through DataFieldReader only while
' LogFilePath is non-empty, and the LogFile setter decides that.
Imports System.IO
Imports System.Drawing
Imports System.Windows.Forms
Imports Activation
Namespace RALVORIA.Applications
Partial Public Class RALVORIA_Applications_Functions
    ''' <summary>
    ''' Set to 200 by the constructor; no other member of this class reads it.
    ''' </summary>
    Public liThumbSize As Integer
    Public Overridable Property LogFile As String
        Get
            Return AppState.LogFilePath
        End Get
        Set(ByVal LogFileValue As String)
            ' The path is accepted only if a timestamped "Log Started" line can be appended to it.
            ' Any failure, including the DataFieldReader assignment after it, leaves LogFilePath
            ' empty, which turns off every ToLog call in the splash methods.
            Try
                Dim FileNumber1 As Integer = FreeFile()
                FileOpen(FileNumber1, LogFileValue, OpenMode.Append)
                PrintLine(FileNumber1, Now.ToString & ";Log Started")
                FileClose(FileNumber1)
                ' Stored only after the test write succeeded, then handed to DataFieldReader so
                ' both log to the same file.
                AppState.LogFilePath = LogFileValue
                AppState.DataFieldReader.LogFile = AppState.LogFilePath
            Catch ex As Exception
                AppState.LogFilePath = ""
            End Try
        End Set
    End Property
    Public WriteOnly Property SoftwareNaam As String
        Set(ByVal value As String)
            AppState.SoftwareName = value
        End Set
    End Property
    Public WriteOnly Property ShowTranslationNumbers As String
        Set(ByVal value As String)
            AppState.TranslationNumbersSetting = value
        End Set
    End Property
    Public Sub SetActivationCode(ByVal ActivationCode As String, ByRef ResultActivation As Boolean)
        ' Activation is cleared before the comparison, so a wrong code also revokes an earlier
        ' successful activation. This method compares against a different fixed literal than the
        ' constructor does.
        AppState.IsActivated = False
        ResultActivation = False
        If ActivationCode = "LogicNPErBVx23ertsdfGterD5441546sdfJIKS" Then
            AppState.IsActivated = True
            ResultActivation = True
        End If
    End Sub
    Public Sub New(ByVal ActivationCode As String, ByRef ResultActivation As Boolean, ByVal ConfigCentralFolder As String)
        MyBase.New()
        liThumbSize = 200
        ' Same pattern as SetActivationCode: start deactivated and set both the shared flag and
        ' the ByRef result only on an exact, case-sensitive match.
        AppState.IsActivated = False
        ResultActivation = False

        If ActivationCode = "LogicNPSFGV4d5ft6yu78io05454dfghrad" Then
            AppState.IsActivated = True
            ResultActivation = True
        End If
        Dim ReturnCentralInitialize As Boolean
        ' A failure creating DataFieldReader reports activation as failed to the caller but leaves
        ' AppState.IsActivated as already set.
        Try
            AppState.DataFieldReader = New RALVORIA.General.RALVORIA_General_Functions("BORB5per4res6phrehuphaCRupha4", ReturnCentralInitialize)
        Catch reason As System.Exception
            ResultActivation = False
        End Try
        ' The central config is loaded whether or not activation or DataFieldReader creation
        ' succeeded.
        ReturnCentralInitialize = AppState.InitializeCentralConfig(ConfigCentralFolder)
    End Sub
    Public Overridable Function SplashScreenShow(ByVal ConfigFolder As String, ByVal ProductGroup As String, ByVal ProductName As String, ByVal ProductDescription As String, ByVal ProgramVersion As String, ByVal Image As Bitmap, Optional ByVal ScreenIndex As Integer = -1) As Boolean
        ' Returns False only when not activated. Past this point it returns True even if building
        ' the form threw, because the outer Catch swallows everything.
        If AppState.IsActivated = False Then Return False
        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog("SplashScreenStarted")
        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog("SplashScreenProductGroup: " & ProductGroup)
        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog("SplashScreenProductName: " & ProductName)
        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog("SplashScreenProductDescription: " & ProductDescription)
        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog("SplashScreenProgramVersion: " & ProgramVersion)
        Try
            AppState.CurrentSplashForm = New Global.App.Splash.SplashForm
            With AppState.CurrentSplashForm
                ' Each label starts hidden and is shown, at a fixed left offset, only for a
                ' non-null, non-empty value.
                .FormBorderStyle = Windows.Forms.FormBorderStyle.None
                .GetProductGroupLabel().Visible = False
                If Not IsNothing(ProductGroup) AndAlso ProductGroup <> "" Then
                    .GetProductGroupLabel().Left = 62
                    .GetProductGroupLabel().Text = ProductGroup
                    .GetProductGroupLabel().Visible = True
                End If
                .GetProductNameLabel().Visible = False
                If Not IsNothing(ProductName) AndAlso ProductName <> "" Then
                    .GetProductNameLabel().Left = 60
                    .GetProductNameLabel().Text = ProductName
                    .GetProductNameLabel().Visible = True
                End If
                .GetDescriptionLabel().Visible = False
                If Not IsNothing(ProductDescription) AndAlso ProductDescription <> "" Then
                    .GetDescriptionLabel().Left = 67
                    .GetDescriptionLabel().Text = ProductDescription
                    .GetDescriptionLabel().Visible = True
                End If
                .GetProgramVersionLabel().Visible = False
                If Not IsNothing(ProgramVersion) AndAlso ProgramVersion <> "" Then
                    .GetProgramVersionLabel().Left = 68
                    .GetProgramVersionLabel().Text = ProgramVersion
                    .GetProgramVersionLabel().Visible = True
                End If
                Dim picTopIcon As PictureBox = .GetTopIconPictureBox()
                picTopIcon.Visible = False
                Try
                    If Not IsNothing(Image) Then
                        picTopIcon.BackgroundImageLayout = ImageLayout.Stretch
                        ' Draws a copy scaled to the picture box size, so the caller's bitmap is
                        ' neither resized nor owned by the form.
                        picTopIcon.Image = New Bitmap(Image, picTopIcon.Width, picTopIcon.Height)
                        picTopIcon.BackgroundImageLayout = ImageLayout.Stretch
                        picTopIcon.Visible = True
                        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog("SplashScreenBackgroundImageSucess")
                    Else
                        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog("SplashScreenBackgroundImageNotSet")
                    End If
                Catch ex As Exception
                    If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog("SplashScreenBackgroundImageProblem " & ex.Message)
                End Try
                picTopIcon = Nothing
                .GetBadgePictureBox().Visible = False
                ' A PNG badge in ConfigFolder is preferred over a JPG of the same name. With
                ' neither present the badge stays hidden, and a load failure is silently ignored.
                If Not IsNothing(ConfigFolder) AndAlso ConfigFolder <> "" AndAlso (IO.File.Exists(ConfigFolder & "\SplashScreenBadgeImageLedtStrip.png") Or (IO.File.Exists(ConfigFolder & "\SplashScreenBadgeImageLedtStrip.jpg"))) Then
                    Try
                        Dim bimgTmp As Bitmap
                        If IO.File.Exists(ConfigFolder & "\SplashScreenBadgeImageLedtStrip.png") Then
                            bimgTmp = New Bitmap(ConfigFolder & "\SplashScreenBadgeImageLedtStrip.png")
                        Else
                            bimgTmp = New Bitmap(ConfigFolder & "\SplashScreenBadgeImageLedtStrip.jpg")
                        End If
                        Dim pb As PictureBox = .GetBadgePictureBox()
                        ' The copy lets the file-loaded bitmap be disposed right away, releasing
                        ' the lock GDI+ keeps on its source file.
                        Dim resized As Bitmap = New Bitmap(bimgTmp, bimgTmp.Width, bimgTmp.Height)
                        pb.Width = bimgTmp.Width
                        pb.Height = bimgTmp.Height
                        bimgTmp.Dispose()
                        pb.BackgroundImageLayout = ImageLayout.Stretch
                        pb.BackgroundImage = resized
                        pb.Left = 23
                        ' Anchors the badge 18 pixels above the form's bottom edge, for example a
                        ' 300-pixel form and a 100-pixel badge give Top = 182.
                        pb.Top = AppState.CurrentSplashForm.Height - pb.Height - 18
                        pb.Visible = True
                        pb = Nothing
                    Catch
                    End Try
                End If
                ' Centres on the full bounds of the screen ScreenIndex names in Screen.AllScreens,
                ' else of the primary screen, including any taskbar area. For example,
                ' (1920 - 500) / 2 gives Left = 710.
                Dim ScreenPosition As Rectangle = Screen.PrimaryScreen.Bounds
                If ScreenIndex >= 0 AndAlso ScreenIndex < Screen.AllScreens.Length Then ScreenPosition = Screen.AllScreens(ScreenIndex).Bounds
                .Location = New Point(ScreenPosition.Left + CInt((ScreenPosition.Width - .Width) / 2), ScreenPosition.Top + CInt((ScreenPosition.Height - .Height) / 2))
                ' Message pumping before and after showing lets the form lay out and paint while
                ' the caller's thread stays busy with startup work.
                Application.DoEvents()
                .Focus()
                .TopMost = True
                .Visible = True
                AppState.CurrentSplashForm.Cursor = Cursors.AppStarting
                AppState.CurrentSplashForm.UseWaitCursor = True
                Application.DoEvents()
            End With
        Catch reason As System.Exception
        End Try
        Return True
    End Function
    Public Overridable Sub SplashScreenHide(ByVal DateTimeStart As DateTime)
        ' Does nothing if no splash is open or the component is not activated.
        If Not IsNothing(AppState.CurrentSplashForm) AndAlso AppState.IsActivated Then
        Else
            Exit Sub
        End If
        AppState.CurrentSplashForm.Cursor = Cursors.WaitCursor
        AppState.CurrentSplashForm.UseWaitCursor = True
        Application.DoEvents()
        Application.DoEvents()
        Try
            ' Keeps the splash visible until at least 4 seconds after DateTimeStart, pumping
            ' messages every 100 ms. For example, a start 1.5 s ago waits about 2.5 s more, and a
            ' start over 4 s ago skips the loop.
            While (DateTime.Now.Subtract(DateTimeStart).TotalSeconds < 4)
                AppState.CurrentSplashForm.Cursor = Cursors.WaitCursor
                AppState.CurrentSplashForm.UseWaitCursor = True
                Application.DoEvents()
                Threading.Thread.Sleep(100)
            End While
        Catch reason As System.Exception
            MsgBox(reason.Message)
        End Try
        AppState.CurrentSplashForm.Hide()
        AppState.CurrentSplashForm.Dispose()
        ' Clearing the reference makes later SplashScreenSetProgress and SplashScreenHide calls
        ' no-ops.
        AppState.CurrentSplashForm = Nothing
    End Sub

    Public Overridable Function SplashScreenBadgeShow(Optional BackgroundImage As Image = Nothing) As Boolean
        If AppState.IsActivated = False Then Return False
        Try
            ' Uses a different form type from SplashScreenShow, and all of its labels and pictures
            ' are hidden until progress text is set.
            AppState.CurrentBadgeSplash = New Global.Splash.SplashScreen
            With AppState.CurrentBadgeSplash
                .FormBorderStyle = Windows.Forms.FormBorderStyle.None
                If Not IsNothing(BackgroundImage) Then
                    Try
                        ' The caller's image is assigned directly rather than copied, so disposing
                        ' it while the splash is open affects the form.
                        .BackgroundImage = BackgroundImage
                    Catch ex As Exception

                    End Try
                End If
                .ProductGroupLabel().Visible = False
                .ProductNameLabel().Visible = False
                .DescriptionLabel().Visible = False
                .ProgramVersionLabel().Visible = False
                .ProgressLabel().Visible = False
                .ProgressLabel().Text = ""
                .TopIconPicture().Visible = False
                .BadgePicture().Visible = False
                Dim ScreenPosition As Rectangle = Screen.PrimaryScreen.Bounds
                ' Centres on the primary screen only, and has no ScreenIndex choice. The primary
                ' screen's bounds start at 0,0, so no offset is added.
                .Location = New Point(CInt((ScreenPosition.Width - .Width) / 2), CInt((ScreenPosition.Height - .Height) / 2))
                Application.DoEvents()
                .Focus()
                .TopMost = True
                .Visible = True
                AppState.CurrentBadgeSplash.Cursor = Cursors.AppStarting
                AppState.CurrentBadgeSplash.UseWaitCursor = True
                Application.DoEvents()
            End With
        Catch reason As System.Exception
        End Try
        Return True
    End Function
    Public Overridable Sub SplashScreenBadgeHide(ByVal DateTimeStart As DateTime)
        If Not IsNothing(AppState.CurrentBadgeSplash) AndAlso AppState.IsActivated Then
        Else
            Exit Sub
        End If
        AppState.CurrentBadgeSplash.Cursor = Cursors.WaitCursor
        AppState.CurrentBadgeSplash.UseWaitCursor = True
        Application.DoEvents()
        Application.DoEvents()
        ' Same minimum display logic as SplashScreenHide but with a 3-second minimum, and with no
        ' Try around the wait loop.
        While (DateTime.Now.Subtract(DateTimeStart).TotalSeconds < 3)
            AppState.CurrentBadgeSplash.Cursor = Cursors.WaitCursor
            AppState.CurrentBadgeSplash.UseWaitCursor = True
            Application.DoEvents()
            Threading.Thread.Sleep(100)
        End While
        AppState.CurrentBadgeSplash.Hide()
        AppState.CurrentBadgeSplash.Dispose()
        AppState.CurrentBadgeSplash = Nothing
    End Sub
    Public Overridable Sub SplashScreenBadgeSetProgress(ByVal Text As String)
        If Not IsNothing(AppState.CurrentBadgeSplash) AndAlso AppState.IsActivated Then
        Else
            Exit Sub
        End If
        Try
            ' The label is made visible and brought to the front on first use, since
            ' SplashScreenBadgeShow hides and empties it.
            AppState.CurrentBadgeSplash.ProgressLabel().Text = Text
            AppState.CurrentBadgeSplash.ProgressLabel().Visible = True
            AppState.CurrentBadgeSplash.ProgressLabel().BringToFront()
            ' Pumping messages here repaints the new text immediately, even though the calling
            ' thread is still busy.
            Application.DoEvents()
        Catch ex As Exception

        End Try
    End Sub

    Public Overridable Sub SplashScreenSetProgress(ByVal Text As String)
        If Not IsNothing(AppState.CurrentSplashForm) AndAlso AppState.IsActivated Then
        Else
            Exit Sub
        End If
        Try
            ' Errors while updating the label are swallowed, so a progress update never interrupts
            ' the caller's startup sequence.
            AppState.CurrentSplashForm.GetProgressLabel().Text = Text
            AppState.CurrentSplashForm.GetProgressLabel().Visible = True
            AppState.CurrentSplashForm.GetProgressLabel().BringToFront()
            Application.DoEvents()
        Catch ex As Exception

        End Try
    End Sub
End Class
End Namespace

' Presents a dialog of picture panels held in flowpanelPictures and reacts when a panel, picture
' box or label inside it is clicked. Settings such as title, mode, highlight colour and
' translation header are stored in fields before the form loads. Load then builds the helper
' object dg, loads translated text and applies the title. Every click handler reduces its sender's
' name to an item and a comment and, depending on sMode, either opens a file through OpenPicture
' or marks the item through SelectPicture, which records it in lblLastSelected and ends the dialog
' with OK.
Imports RALVORIA.General
Namespace Global.PictureSelection
Friend Class PictureSelectionForm
    ''###############################################################################################################
    ''
    ''   Public Vars
    ''
    ''###############################################################################################################
    Dim sSelected As String
    Dim sTitle As String = "Item Pictures"
    ''' <summary>
    ''' A Nothing value falls back to "Property Pictures", not to the field's initial "Item
    ''' Pictures"; the text only reaches the caption when Load runs and the helper reports itself
    ''' loaded.
    ''' </summary>
    Public WriteOnly Property TitleText() As String
        Set(value As String)
            sTitle = value
            If IsNothing(sTitle) Then sTitle = "Property Pictures"
        End Set
    End Property
    ''' <summary>
    ''' The click handlers test only for "Input", so any other value behaves as "Return".
    ''' </summary>
    Dim sMode As String = "Return"
    '' Options are
    ''"Input"       Will shell Open the selected picture
    ''"Return"      Will return with the selected item
    Public WriteOnly Property ViewMode() As String
        Set(value As String)
            sMode = value
            If IsNothing(sTitle) Then sMode = "Return"
        End Set
    End Property

    ''' <summary>
    ''' Fill colour SelectPicture gives the chosen panel after it resets every panel to
    ''' SystemColors.Control.
    ''' </summary>
    Dim MyColor As Color = SystemColors.GradientInactiveCaption

    Public WriteOnly Property SelectionColor() As Color
        Set(value As Color)
            Try
                MyColor = value
            Catch ex As Exception
                MyColor = SystemColors.GradientInactiveCaption
            End Try
        End Set
    End Property
    Dim sTranslationHeaderText As String

    Public WriteOnly Property TranslationHeaderText() As String
        Set(value As String)
            sTranslationHeaderText = value
        End Set
    End Property

    Public Sub SetTitleText(ByVal value As String)
        TitleText = value
    End Sub

    Public Sub SetViewMode(ByVal value As String)
        ViewMode = value
    End Sub

    Public Sub SetSelectionColor(ByVal value As Color)
        SelectionColor = value
    End Sub

    ''' <summary>
    ''' The folder is where Load reads the translation table from.
    ''' </summary>
    Public Sub SetConfigurationFolder(ByVal value As String)
        TranslationHeaderText = value
    End Sub

    ''' <summary>
    ''' Returns the panel object itself, so children added through it are the ones the click
    ''' handlers, SelectPicture and OpenPicture search.
    ''' </summary>
    Public Function GetFlowPanelPictures() As FlowLayoutPanel
        Return flowpanelPictures
    End Function

    ''' <summary>
    ''' lblLastSelected carries the chosen item name out of the dialog; Load hides and blanks it
    ''' each time the form opens.
    ''' </summary>
    Public Function GetLblLastSelected() As Label
        Return lblLastSelected
    End Function

    Private Sub CloseOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The form closes only after this handler returns, so sSelected is already "close" when
        ' FormClosing runs and the label keeps its text.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        sSelected = "close"
    End Sub

    ''' <summary>
    ''' Clears lblLastSelected on every close except one through CloseOK_Click, which sets sSelected
    ''' to "close", or through SelectPicture, which sets it to "selected".
    ''' </summary>
    Private Sub Win_ItemPictures_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ''###############################################################################################################
        ''
        ''   Private Sub for Window Closing
        ''
        ''###############################################################################################################
        If Not sSelected = "close" And Not sSelected = "selected" And Not lblLastSelected.Text = "" Then lblLastSelected.Text = ""
    End Sub

    Private Sub Win_ItemPictures_Load(sender As Object, e As EventArgs) Handles Me.Load
        ''###############################################################################################################
        ''
        ''   Private Sub for Window Load
        ''
        ''###############################################################################################################
        Dim bLoaded As Boolean
        Dim tmpScreen As Rectangle = Screen.PrimaryScreen.Bounds
        ' Centres on the primary screen, e.g. a 1920 by 1080 screen and an 800 by 600 form give
        ' the point 560, 240.
        Me.Location = New Point((tmpScreen.Width - Me.Width) / 2, (tmpScreen.Height - Me.Height) / 2)
        lblLastSelected.Visible = False
        lblLastSelected.Text = ""
        ' Cleared on each load so a previous selection cannot stop FormClosing from blanking the
        ' label.
        sSelected = ""
        ' Only a true bLoaded after this call lets translation load and the title apply; the click
        ' handlers, SelectPicture's logging and OpenPicture's messages all call dg, so they rely
        ' on Load having run first.
        dg = New RALVORIA_General_Functions("General", bLoaded)
        If bLoaded Then
            If Not dg.LoadTranslationText(sTranslationHeaderText) Then
            End If
            Me.Text = sTitle
        End If
    End Sub
    Dim dg As RALVORIA_General_Functions
    Public Sub OnPictureClicked(ByVal sender As Object, ByVal e As EventArgs)
        ''###############################################################################################################
        ''
        ''   Public Sub for Picture buttons
        ''
        ''###############################################################################################################
        Dim cpbT As PictureBox = CType(sender, PictureBox)
        ' Picture boxes and labels carry item and comment inside their names, taken out with
        ' GetField at indices 2 and 3.
        If sMode = "Input" Then
            OpenPicture(dg.GetField(cpbT.Name, 2), dg.GetField(cpbT.Name, 3))
        Else
            SelectPicture(dg.GetField(cpbT.Name, 2), dg.GetField(cpbT.Name, 3))
        End If
    End Sub

    Public Sub OnLabelClicked(ByVal sender As Object, ByVal e As EventArgs)
        ''###############################################################################################################
        ''
        ''   Public Sub for Label Buttons
        ''
        ''###############################################################################################################
        Dim cpbT As Label = CType(sender, Label)
        If sMode = "Input" Then
            OpenPicture(dg.GetField(cpbT.Name, 2), dg.GetField(cpbT.Name, 3))
        Else
            SelectPicture(dg.GetField(cpbT.Name, 2), dg.GetField(cpbT.Name, 3))
        End If
    End Sub

    Public Sub OnPanelClicked(ByVal sender As Object, ByVal e As EventArgs)
        ''###############################################################################################################
        ''
        ''   Public Sub for Panel Buttons
        ''
        ''###############################################################################################################
        Dim cpbT As Panel = CType(sender, Panel)
        If sMode = "Input" Then
            ' A panel named "pnl_12" yields item "pnl_12" and comment "12"; with no underscore
            ' LastIndexOf gives -1, so the comment becomes the whole name.
            OpenPicture(cpbT.Name, cpbT.Name.Substring(cpbT.Name.LastIndexOf("_") + 1))
        Else
            SelectPicture(cpbT.Name, cpbT.Name.Substring(cpbT.Name.LastIndexOf("_") + 1))
        End If
    End Sub
    Public Sub SelectPicture(ByVal sItem As String, ByVal sComment As String)
        ''###############################################################################################################
        ''
        ''   Public Sub for setting return identy
        ''
        ''###############################################################################################################
        Dim iX As New Panel
        Try
            ' Resets every child; a child that is not a Panel makes the cast throw, skipping the
            ' highlight and jumping to the Catch.
            For j = 1 To flowpanelPictures.Controls.Count
                iX = CType(flowpanelPictures.Controls.Item(j - 1), Panel)
                iX.BackColor = SystemColors.Control
                Application.DoEvents()
            Next
            ' An unknown name returns Nothing and the next line throws; the Catch only logs, so
            ' the item is still recorded and the dialog still closes below.
            iX = CType(flowpanelPictures.Controls.Item(sItem), Panel)
            iX.BackColor = MyColor
            iX.BorderStyle = BorderStyle.FixedSingle

        Catch ex As Exception
            ' Logs the message only when LogSettings.DebugLog holds some text.
            If Not LogSettings.DebugLog = "" Then dg.ToLog("Debug - Description of error : " & ex.Message)
        End Try

        ' Set outside the Try so the item is recorded even when highlighting failed.
        lblLastSelected.Text = sItem
        sSelected = "selected"
        ' On a form shown with ShowDialog this closes it, and FormClosing sees "selected" and
        ' keeps the label.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Public Sub OpenPicture(ByVal sItem As String, ByVal sComment As String)
        ''###############################################################################################################
        ''
        ''   Public Sub for opening the selected picture
        ''
        ''###############################################################################################################
        For j = 0 To flowpanelPictures.Controls.Count - 1
            ' Finds the panel by name; if none matches, the method ends without any message.
            If flowpanelPictures.Controls.Item(j).Name = sItem Then
                For i = 0 To flowpanelPictures.Controls.Item(j).Controls.Count - 1
                    Dim sI As String = flowpanelPictures.Controls.Item(j).Controls(i).Name
                    ' The wanted child's name repeats the comment three times, e.g. comment "12"
                    ' matches "cp_12_L_12_12".
                    If sI = "cp_" & sComment & "_L_" & sComment & "_" & sComment Then
                        Dim sTmp As String = flowpanelPictures.Controls.Item(j).Controls(i).Text
                        ' The child's Text is taken as a file path and handed to Process.Start
                        ' only if it is non-empty and the file exists; otherwise a message built
                        ' from translation entry 27, defaulting to "Error Starting", reports the
                        ' path.
                        If Not sTmp = "" AndAlso System.IO.File.Exists(sTmp) Then
                            Try
                                System.Diagnostics.Process.Start(sTmp)
                            Catch ex As Exception
                                MsgBox(dg.SetText(27, dg.gsTranslationTexts(27), "Error Starting") & vbCrLf & "CP Name 1 - Description of error : " & ex.Message)
                            End Try
                        Else
                            MsgBox(dg.SetText(27, dg.gsTranslationTexts(27), "Error Starting") & vbCrLf & "No Picture Selected or File does not exist. " & sTmp)
                        End If
                        ' Stops at the first matching child, so at most one file is started or one
                        ' message shown per click.
                        Exit Sub
                    End If
                Next
            End If
        Next
    End Sub
End Class
End Namespace

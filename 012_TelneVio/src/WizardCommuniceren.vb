Imports System.Net.Sockets
Imports System.IO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class WizardCommuniceren
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only builds the controls. Load later overrides the size, the panel widths and positions, the
    ''' button texts and the timer interval, so changing those values in the designer alone has no
    ''' effect at run time.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components owns mainMenu1 and tmrSuspend because both were created with it, so disposing
        ' it here also disposes the timer.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base class runs on both paths, including when disposing is False and only the base
        ' cleanup applies.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.pnlSelectProject = New System.Windows.Forms.Panel()
        Me.chkArchiverenNaVerzenden = New System.Windows.Forms.CheckBox()
        Me.lstVerzendSchaduw = New System.Windows.Forms.ListBox()
        Me.lstVerzend = New System.Windows.Forms.ListBox()
        Me.lblSelectProject1 = New System.Windows.Forms.Label()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.pnlVoortgang = New System.Windows.Forms.Panel()
        Me.lstVoortgangBack = New System.Windows.Forms.ListBox()
        Me.lblVoortgangHeader = New System.Windows.Forms.Label()
        Me.lstVoortgang = New System.Windows.Forms.ListBox()
        Me.tmrSuspend = New System.Windows.Forms.Timer(Me.components)
        Me.lblTestWidth = New System.Windows.Forms.Label()
        Me.pnlSelectProject.SuspendLayout()
        Me.pnlVoortgang.SuspendLayout()
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        '
        'pnlSelectProject
        '
        Me.pnlSelectProject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlSelectProject.Controls.Add(Me.chkArchiverenNaVerzenden)
        Me.pnlSelectProject.Controls.Add(Me.lstVerzendSchaduw)
        Me.pnlSelectProject.Controls.Add(Me.lstVerzend)
        Me.pnlSelectProject.Controls.Add(Me.lblSelectProject1)
        Me.pnlSelectProject.Location = New System.Drawing.Point(2, 4)
        Me.pnlSelectProject.Name = "pnlSelectProject"
        Me.pnlSelectProject.Size = New System.Drawing.Size(423, 246)
        Me.pnlSelectProject.TabIndex = 1
        '
        'chkArchiverenNaVerzenden
        '
        Me.chkArchiverenNaVerzenden.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkArchiverenNaVerzenden.AutoSize = True
        Me.chkArchiverenNaVerzenden.Checked = True
        Me.chkArchiverenNaVerzenden.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkArchiverenNaVerzenden.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkArchiverenNaVerzenden.Location = New System.Drawing.Point(18, 204)
        Me.chkArchiverenNaVerzenden.Name = "chkArchiverenNaVerzenden"
        Me.chkArchiverenNaVerzenden.Size = New System.Drawing.Size(391, 26)
        Me.chkArchiverenNaVerzenden.TabIndex = 7
        Me.chkArchiverenNaVerzenden.Text = "Resultaten archiveren na correcte verzending"
        Me.chkArchiverenNaVerzenden.UseVisualStyleBackColor = True
        '
        'lstVerzendSchaduw
        '
        Me.lstVerzendSchaduw.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lstVerzendSchaduw.Location = New System.Drawing.Point(163, 33)
        Me.lstVerzendSchaduw.Name = "lstVerzendSchaduw"
        Me.lstVerzendSchaduw.Size = New System.Drawing.Size(209, 56)
        Me.lstVerzendSchaduw.TabIndex = 1
        Me.lstVerzendSchaduw.TabStop = False
        Me.lstVerzendSchaduw.Visible = False
        '
        'lstVerzend
        '
        Me.lstVerzend.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstVerzend.Font = New System.Drawing.Font("Tahoma", 13.0!)
        Me.lstVerzend.ItemHeight = 21
        Me.lstVerzend.Location = New System.Drawing.Point(14, 29)
        Me.lstVerzend.Name = "lstVerzend"
        Me.lstVerzend.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.lstVerzend.Size = New System.Drawing.Size(387, 172)
        Me.lstVerzend.TabIndex = 0
        '
        'lblSelectProject1
        '
        Me.lblSelectProject1.Font = New System.Drawing.Font("Tahoma", 13.0!, System.Drawing.FontStyle.Bold)
        Me.lblSelectProject1.Location = New System.Drawing.Point(3, 5)
        Me.lblSelectProject1.Name = "lblSelectProject1"
        Me.lblSelectProject1.Size = New System.Drawing.Size(385, 21)
        Me.lblSelectProject1.TabIndex = 6
        Me.lblSelectProject1.Text = "Inventarisaties die worden verzonden:"
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.Location = New System.Drawing.Point(301, 250)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(110, 31)
        Me.btnNext.TabIndex = 1
        Me.btnNext.Text = "Start!"
        '
        'btnQuit
        '
        Me.btnQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnQuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuit.Location = New System.Drawing.Point(170, 250)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(110, 31)
        Me.btnQuit.TabIndex = 0
        Me.btnQuit.Text = "Annuleren"
        '
        'pnlVoortgang
        '
        Me.pnlVoortgang.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlVoortgang.Controls.Add(Me.lstVoortgangBack)
        Me.pnlVoortgang.Controls.Add(Me.lblVoortgangHeader)
        Me.pnlVoortgang.Controls.Add(Me.lstVoortgang)
        Me.pnlVoortgang.Location = New System.Drawing.Point(444, 4)
        Me.pnlVoortgang.Name = "pnlVoortgang"
        Me.pnlVoortgang.Size = New System.Drawing.Size(417, 233)
        Me.pnlVoortgang.TabIndex = 3
        '
        'lstVoortgangBack
        '
        Me.lstVoortgangBack.FormattingEnabled = True
        Me.lstVoortgangBack.Location = New System.Drawing.Point(7, 179)
        Me.lstVoortgangBack.Name = "lstVoortgangBack"
        Me.lstVoortgangBack.Size = New System.Drawing.Size(92, 108)
        Me.lstVoortgangBack.TabIndex = 5
        Me.lstVoortgangBack.Visible = False
        '
        'lblVoortgangHeader
        '
        Me.lblVoortgangHeader.Font = New System.Drawing.Font("Tahoma", 13.0!, System.Drawing.FontStyle.Bold)
        Me.lblVoortgangHeader.Location = New System.Drawing.Point(3, 5)
        Me.lblVoortgangHeader.Name = "lblVoortgangHeader"
        Me.lblVoortgangHeader.Size = New System.Drawing.Size(411, 21)
        Me.lblVoortgangHeader.TabIndex = 0
        Me.lblVoortgangHeader.Text = "Voortgang communicatie"
        '
        'lstVoortgang
        '
        Me.lstVoortgang.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstVoortgang.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstVoortgang.ItemHeight = 18
        Me.lstVoortgang.Location = New System.Drawing.Point(14, 29)
        Me.lstVoortgang.Name = "lstVoortgang"
        Me.lstVoortgang.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.lstVoortgang.Size = New System.Drawing.Size(390, 202)
        Me.lstVoortgang.TabIndex = 0
        '
        'tmrSuspend
        '
        '
        'lblTestWidth
        '
        Me.lblTestWidth.Location = New System.Drawing.Point(486, 268)
        Me.lblTestWidth.Name = "lblTestWidth"
        Me.lblTestWidth.Size = New System.Drawing.Size(100, 23)
        Me.lblTestWidth.TabIndex = 4
        Me.lblTestWidth.Text = "Label1"
        Me.lblTestWidth.Visible = False
        '
        'WizardCommuniceren
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(873, 306)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblTestWidth)
        Me.Controls.Add(Me.pnlSelectProject)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.pnlVoortgang)
        Me.Controls.Add(Me.btnNext)
        Me.MaximizeBox = False
        Me.Menu = Me.mainMenu1
        Me.MinimizeBox = False
        Me.Name = "WizardCommuniceren"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "WizardCommuniceren"
        Me.pnlSelectProject.ResumeLayout(False)
        Me.pnlSelectProject.PerformLayout()
        Me.pnlVoortgang.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private mainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents pnlSelectProject As System.Windows.Forms.Panel
    Friend WithEvents lstVerzend As System.Windows.Forms.ListBox
    Friend WithEvents lblSelectProject1 As System.Windows.Forms.Label
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents pnlVoortgang As System.Windows.Forms.Panel
    Friend WithEvents lblVoortgangHeader As System.Windows.Forms.Label
    Friend WithEvents lstVoortgang As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Kept hidden by the designer. Activated reads only its item count, which decides whether the
    ''' exchange starts on its own.
    ''' </summary>
    Friend WithEvents lstVerzendSchaduw As System.Windows.Forms.ListBox
    Friend WithEvents tmrSuspend As System.Windows.Forms.Timer
    Friend WithEvents lstVoortgangBack As System.Windows.Forms.ListBox
    Friend WithEvents chkArchiverenNaVerzenden As System.Windows.Forms.CheckBox
    Friend WithEvents lblTestWidth As System.Windows.Forms.Label

    Public gdStartTime As Date
    Public gbNietReagerenComm As Boolean = False

#Region "Classmodule geconverteerd"

    Private client As TcpClient
    Private data As [Byte]()
    Private frmTcpVoortgang As TcpVoortgang
    Private Done As Boolean = False
    Private FtpBusy As Boolean = False
    Private FtpClient As New TcpClient
    Private FtpFileName As String
    Private FtpFileSize As Long
    Private fs As FileStream
    ''' <summary>
    ''' Becomes True as the last step of Load, and the first Activated that sees it clears it again.
    ''' </summary>
    Private lbStartCommunicatie As Boolean = False
    Private lsVerzonden As String
    Private lsVerzondenResultaat As String
    Private lsNaamPackageOntvangen As String = ""
    ''' <summary>
    ''' The counters start at 0, while the matching arrays below stay Nothing until something
    ''' assigns them.
    ''' </summary>
    Private liNrReceivedFilesError As Integer = 0
    Private lsReceivedFilesError() As String
    Private lsReceivedFilesErrorCode() As String
    Private liNrReceivedFilesOK As Integer = 0
    Private lsReceivedFilesOK() As String
    Public myVoortGang As VoortGangStruct = New VoortGangStruct
    Private gsFileErrorAtt As String = "|"
    Public gbAliveOK As Boolean = False
    Private gsGebruikIPV6 As String = "0"

#End Region

#Region "Properties"

    ''' <summary>
    ''' Both arrays stay Nothing unless they are assigned, so callers must check for Nothing.
    ''' </summary>
    Public ReadOnly Property GetReceivedFiles() As String()
        Get
            ' Returns the field's own array reference, so a caller that changes elements changes
            ' this form's data as well.
            Return lsReceivedFilesOK
        End Get
    End Property
    Public ReadOnly Property GetReceivedFilesError() As String()
        Get
            Return lsReceivedFilesError
        End Get
    End Property

#End Region

#Region "Form things"

    ''' <summary>
    ''' While gbNietReagerenComm is True every close is cancelled, including Close() from btnNext,
    ''' so the wizard cannot go away mid-exchange. Otherwise the timer is stopped so it cannot fire
    ''' after the window is gone.
    ''' </summary>
    Private Sub WizardCommuniceren_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If gbNietReagerenComm Then
            ' The close is cancelled here, so tmrSuspend stays enabled because the Else branch is
            ' skipped.
            e.Cancel = True
            Exit Sub
        Else
            tmrSuspend.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Activated fires each time the window regains focus. The flag is cleared first so the
    ''' exchange starts only once, on the first activation after Load.
    ''' </summary>
    Private Sub WizardCommuniceren_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        'Start communicatie
        If lbStartCommunicatie Then
            lbStartCommunicatie = False
            ' The exchange starts automatically only when lstVerzendSchaduw is empty.
            If lstVerzendSchaduw.Items.Count = 0 Then
                ' The flag is already cleared when a False result returns here. Later activations
                ' therefore never retry, and only btnNext can start the exchange again.
                If Not Communiceren() Then
                    Exit Sub
                End If
            End If
        End If
    End Sub

    Private Sub WizardCommuniceren_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The designer's 873-pixel client width shows both panels side by side. Here the window
        ' shrinks to 439 wide so that only one 423-pixel panel fits.
        Height = 344
        Width = 439
        pnlVoortgang.Width = 423
        pnlSelectProject.Width = 423
        btnNext.Left = 301
        btnQuit.Left = 170

        ' The width of TEKST(1102) plus the time is measured on frmHoofdmenu.Label1 in the
        ' alternative font. That label keeps the new font, AutoSize and text afterwards. Example:
        ' a measured width of 500 gives Width 570 and lstVoortgang 518.
        If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie Then
            frmHoofdmenu.Label1.Font = gfFontInventarisatie
            frmHoofdmenu.Label1.AutoSize = True
            frmHoofdmenu.Label1.Text = TEKST(1102) & " " & Now
            If frmHoofdmenu.Label1.Width > lstVoortgang.Width Then
                Width = frmHoofdmenu.Label1.Width + 70
                lstVoortgang.Width = Width - 52
            End If
            ' The same 48-pixel margin is applied to the checkbox, and the buttons are kept
            ' right-aligned at 138 and 269 pixels from the right edge.
            If (chkArchiverenNaVerzenden.Width + 48) > Width Then
                Width = chkArchiverenNaVerzenden.Width + 48
                pnlSelectProject.Width = Width - 10
                lstVerzend.Width = Width - 52
                chkArchiverenNaVerzenden.Width = Width - 48
                ' These numbers keep the gap between the buttons the same. For example, a width of
                ' 600 gives btnNext at 462 and btnQuit at 331, 131 pixels apart.
                btnNext.Left = Width - 138
                btnQuit.Left = btnNext.Left - 131
            End If
        End If

        pnlSelectProject.Left = 2
        pnlSelectProject.Top = 4

        ' Both panels now sit at (2,4) on top of each other. Which one the user sees depends on
        ' their Visible state, which btnNext_Click also checks.
        pnlVoortgang.Left = 2
        pnlVoortgang.Top = 4
        pnlVoortgang.Height = 233

        btnQuit.Top = 250
        btnNext.Top = 250

        Cursor.Current = Cursors.WaitCursor
        ' DoEvents lets the wait cursor appear. If it raises Activated at this point, that handler
        ' does nothing because lbStartCommunicatie is still False.
        Application.DoEvents()

        ' The lists are cleared so the progress panel starts with no entries.
        btnNext.Enabled = True
        lstVoortgang.Items.Clear()
        lstVoortgangBack.Items.Clear()

        ' A window larger than that screen gets a negative offset. For example, (800 - 900) / 2
        ' places the left edge at -50.
        Dim loSchermGrootte As System.Drawing.Size = gsRALVORIAGeneral.StartUpPositionFormGetSmallestScreen()
        ' This centres the window on the smallest screen. CInt rounds halves to even, so (1024 -
        ' 439) / 2 = 292.5 gives 292.
        Location = New System.Drawing.Point(CInt((loSchermGrootte.Width - Width) / 2), _
                                            CInt((loSchermGrootte.Height - Height) / 2))

        Text = gsSoftwareNaam & " - " & TEKST(191) & " " & gsVersie

        ' TEKST(7) replaces the designer text "Annuleren", so the caption depends on the current
        ' language table.
        btnQuit.Text = TEKST(7)

        ' 50000 ms is 50 seconds.
        tmrSuspend.Interval = 50000 ' iets meer als 30 seconden ==> aangepast naar 50 seconden
        ' The timer starts before the first activation and runs until Closing disables it or the
        ' form is disposed.
        tmrSuspend.Enabled = True

        Cursor.Current = Cursors.Default
        Application.DoEvents()

        ' Set last, so Activated does not start the exchange before the layout above is done.
        lbStartCommunicatie = True

    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnNext.Click
        'ALS de wizard zichtbaar is terwijl de knoptekst veranderd is,
        'dan is de communicatie klaar, en de wizard mag afgesloten worden
        If pnlVoortgang.Visible Then
            ' When the progress panel is visible, the click closes the window instead of starting
            ' a new exchange. Closing still cancels this while gbNietReagerenComm is True.
            Close()
            Exit Sub
        End If

        ' While the selection panel is showing, a click starts the exchange by hand, which is the
        ' only way to start it when lstVerzendSchaduw has items.
        If Not Communiceren() Then
            Exit Sub
        End If
    End Sub

#End Region

End Class

''' <summary>
''' Always-on-top progress window. It shows a header and a status line, or a header and a progress
''' bar in the same spot, never both.
''' </summary>
Public Class Voortgang

#Region "Module level variables"

    Private ProgessBarTextEnd As String = ""

#End Region

#Region "Form and control events"

    Private Sub Voortgang_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

#End Region

#Region "Procedures"

    ''' <summary>
    ''' Show the Progress Form
    ''' </summary>
    ''' <param name="Header">Text for the form header</param>
    ''' <param name="Text">Text for the form content</param>
    Public Sub ProgressFormShow(ByVal Header As String, ByVal Text As String)
        Me.lblVoortganghead.Text = Header
        Me.lblVoortgang.Text = Text
        Me.BringToFront()
        ' Show is modeless and returns at once, so the caller's work goes on.
        Me.Show()
    End Sub

    ''' <summary>
    ''' Set the settings for a standard Progress Bar
    ''' </summary>
    ''' <param name="MaxValue">The maximum value of the progress bar</param>
    Public Sub SetProgressBar(ByVal MaxValue As Integer, ByVal HeaderText As String)
        ' The bar sits over the status label, so the label is hidden first.
        Me.lblVoortgang.Visible = False

        ' A Nothing or empty header keeps the current header.
        If IsNothing(HeaderText) = False AndAlso HeaderText <> "" Then
            Me.lblVoortganghead.Text = HeaderText
        End If

        Me.ProgressBar1.Maximum = MaxValue
        Me.ProgressBar1.Value = 0
        Me.ProgressBar1.Visible = True
        Me.BringToFront()
        ' DoEvents handles pending messages so the changes repaint while the caller keeps this
        ' thread busy with its task.
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Procedure to hide a Progress Bar
    ''' </summary>
    Public Sub HideProgressBar()
        Me.lblVoortgang.Visible = True
        Me.ProgressBar1.Visible = False
        Me.BringToFront()
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Procedure to Raise the Value of a Progress Bar
    ''' </summary>
    ''' <param name="ValueToRaise">Integer with the Value</param>
    Public Sub RaiseProgressBar(ByVal ValueToRaise As Integer)
        Try

            Me.ProgressBar1.Value = ValueToRaise
            Application.DoEvents()

        Catch ex As Exception
            ' A value outside Minimum to Maximum is rejected by ProgressBar, so any such value,
            ' negative ones too, shows a full bar.
            Me.ProgressBar1.Value = Me.ProgressBar1.Maximum
            Application.DoEvents()
        End Try

        Me.ProgressBar1.Visible = True
        Me.BringToFront()
    End Sub

#End Region
    ''' <summary>
    ''' Change the Progress Form After it is Shown
    ''' </summary>
    ''' <param name="Header">Text for the form header</param>
    ''' <param name="Text">Text for the form content</param>
    Public Sub ProgressFormChange(ByVal Header As String, ByVal Text As String)
        Me.lblVoortganghead.Text = Header
        Me.lblVoortgang.Text = Text
        Me.BringToFront()
        Application.DoEvents()
    End Sub

#Region "Properties"

    ''' <summary>
    ''' Property to set the Header Text
    ''' </summary>
    ''' <value>String with the Header text</value>
    Public WriteOnly Property SetHeader() As String
        Set(s As String)
            Me.lblVoortganghead.Text = s
        End Set
    End Property

    ''' <summary>
    ''' Property to set the Text
    ''' </summary>
    ''' <value>String with the text</value>
    Public WriteOnly Property SetText() As String
        Set(s As String)
            Me.lblVoortgang.Text = s
            Call BringToFront2()
        End Set
    End Property

    ''' <summary>
    ''' Bring the part of the form to the front
    ''' </summary>
    Public Sub BringToFront2()
        Me.BringToFront()
        ' Blocks the calling thread for 10 ms on each call.
        System.Threading.Thread.Sleep(10)
    End Sub

#End Region

End Class

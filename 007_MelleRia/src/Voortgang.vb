''' <summary>
''' Displays progress messages in two labels, a header set through SetHeader and a body set through
''' SetText. Each SetText call also raises this control above its siblings, then blocks the thread
''' that called the setter for 10 ms. Activation records a flag that is True only for the exact,
''' case-sensitive string "Show" and False for anything else.
''' </summary>
Public Class Voortgang
    Private Activate_from_ShowHide As Boolean = False
    Private last_sender As String = ""
    Public Sub New()
        InitializeComponent()
    End Sub


    Public WriteOnly Property Activation() As String
        Set(ByVal value As String)
            If value = "Show" Then
                Me.Activate_from_ShowHide = True
            Else
                Me.Activate_from_ShowHide = False
            End If
        End Set
    End Property
    Public WriteOnly Property SetHeader() As String
        Set(ByVal value As String)
            Me.lblVoortganghead.Text = value
        End Set
    End Property
    Public WriteOnly Property SetText() As String
        Set(ByVal value As String)
            Me.lblVoortgang.Text = value
            Me.BringToFront2()
        End Set
    End Property

    Public Sub BringToFront2()
        Me.BringToFront()
        System.Threading.Thread.Sleep(10) 'zodat de ui tijd kan nemen om het beeld te updaten. over 10 msec kan er een control.invoke komen  
    End Sub


    Private Sub lblVoortgang_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblVoortgang.Click
    End Sub

End Class

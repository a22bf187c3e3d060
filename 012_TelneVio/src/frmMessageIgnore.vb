''' <summary>
''' A validation message with a checkbox that switches the check off for the item; IgnoreSet tells
''' whether it was ticked when the form closed.
''' </summary>
Public Class frmMessageIgnore
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents chkIgnore As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button

    ''' <summary>
    ''' The controls are built in code: the message label on top, the checkbox below it and the OK
    ''' button at the bottom right.
    ''' </summary>
    Public Sub New()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.chkIgnore = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblMessage.Location = New System.Drawing.Point(12, 12)
        Me.lblMessage.Size = New System.Drawing.Size(456, 80)
        Me.chkIgnore.Location = New System.Drawing.Point(12, 100)
        Me.chkIgnore.Size = New System.Drawing.Size(456, 24)
        ' Clicking OK sets DialogResult.OK, which ends a ShowDialog call. Because it is also the
        ' AcceptButton, Enter does the same.
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(364, 132)
        Me.btnOK.Size = New System.Drawing.Size(104, 32)
        Me.btnOK.Text = "OK"
        Me.AcceptButton = Me.btnOK
        Me.ClientSize = New System.Drawing.Size(480, 176)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.chkIgnore)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMessageIgnore"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Write-only; it only fills the label, so set it before the form is shown.
    ''' </summary>
    Public WriteOnly Property Message() As String
        Set(ByVal value As String)
            lblMessage.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the caption beside the checkbox, for example the wording of the option to stop the
    ''' check.
    ''' </summary>
    Public WriteOnly Property checkboxText() As String
        Set(ByVal value As String)
            chkIgnore.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Reads the checkbox when called. A form shown with ShowDialog is hidden rather than disposed
    ''' when it closes, so the ticked state is still there afterwards.
    ''' </summary>
    Public ReadOnly Property IgnoreSet() As Boolean
        Get
            Return chkIgnore.Checked
        End Get
    End Property
End Class

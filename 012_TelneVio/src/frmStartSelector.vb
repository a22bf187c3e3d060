''' <summary>
''' The start selector (-SEL): Yes starts with the local databases, No with the cloud databases.
''' </summary>
Public Class frmStartSelector
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblVraag As System.Windows.Forms.Label
    Friend WithEvents btnLokaal As System.Windows.Forms.Button
    Friend WithEvents btnCloud As System.Windows.Forms.Button

    ''' <summary>
    ''' The controls are built in code: one question label and two equal buttons side by side under
    ''' it.
    ''' </summary>
    Public Sub New()
        Me.lblVraag = New System.Windows.Forms.Label()
        Me.btnLokaal = New System.Windows.Forms.Button()
        Me.btnCloud = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblVraag.Location = New System.Drawing.Point(12, 12)
        Me.lblVraag.Size = New System.Drawing.Size(336, 24)
        Me.lblVraag.Text = "Met welke databases wilt u starten?"
        ' Each button closes the modal dialog with its own result: Lokaal gives Yes, Cloud gives
        ' No. The caller reads the choice from ShowDialog's return value.
        Me.btnLokaal.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnLokaal.Location = New System.Drawing.Point(12, 48)
        Me.btnLokaal.Size = New System.Drawing.Size(160, 36)
        Me.btnLokaal.Text = "Lokaal"
        Me.btnCloud.DialogResult = System.Windows.Forms.DialogResult.No
        Me.btnCloud.Location = New System.Drawing.Point(188, 48)
        Me.btnCloud.Size = New System.Drawing.Size(160, 36)
        Me.btnCloud.Text = "Cloud"
        ' Enter chooses Lokaal. There is no CancelButton, so Esc does nothing. Closing with the
        ' title-bar button returns Cancel, which is neither Yes nor No.
        Me.AcceptButton = Me.btnLokaal
        Me.ClientSize = New System.Drawing.Size(360, 96)
        Me.Controls.Add(Me.lblVraag)
        Me.Controls.Add(Me.btnLokaal)
        Me.Controls.Add(Me.btnCloud)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStartSelector"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' The title is set on Load, so it shows the value of gsSoftwareNaam at the moment the form is
    ''' displayed.
    ''' </summary>
    Private Sub frmStartSelector_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = gsSoftwareNaam
    End Sub
End Class

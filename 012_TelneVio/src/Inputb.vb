''' <summary>
''' The single-line input box of RALVORIAInputbox (frmInputbox): the multiline box with a
''' one-line answer field.
''' </summary>
Public Class Inputb
    Inherits InputbMultiline

    Public Sub New()
        MyBase.New()
        Me.txtAnswer.Multiline = False
        Me.AcceptButton = Me.Button1
    End Sub
End Class

Partial Class frmLabOpdrachtDetect
    Inherits System.Windows.Forms.Form

    Public ReadOnly Property GetResult As frmLabOpdrachtDetect.OpdrachtResult()
        Get
            Return _results
        End Get
    End Property
End Class

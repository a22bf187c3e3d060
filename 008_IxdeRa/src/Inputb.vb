''' <summary>
''' The question dialog of the lab order: RALVORIA.General's input box, with its question label and
''' buttons as the order form reaches them.
''' </summary>
Friend Class Inputb
    Inherits RALVORIA.General.Inputbox

    Public Function GetMessageLabel() As Label
        Return GetQuestionLabel()
    End Function

    Public Function GetOkButton() As Button
        Return CType(Controls("btnOK"), Button)
    End Function

    Public Function GetCancelButton() As Button
        Return CType(Controls("btnCancel"), Button)
    End Function

End Class

' Stores the current time in the ByRef argument, shows it in a message box and returns a resource
' string.
Partial Public Class RALVORIA_General_Functions

    Public Overridable Function TEST(ByRef lsRetrun As String) As String
        lsRetrun = Now.ToString
        MsgBox(lsRetrun, MsgBoxStyle.OkOnly)
        Return StringResources.GetString(8208)
    End Function

End Class

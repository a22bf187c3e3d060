Namespace RALVORIA.Applications
''' <summary>
''' Numbers of the program's texts about this library; each is named after its number.
''' </summary>
Public Class RALVORIA_Applications_Texts
    Public Class Parameters
        Public Const T_0003 As Integer = 3
        Public Const T_0004 As Integer = 4
    End Class
End Class
End Namespace

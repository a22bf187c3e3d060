Imports System.Drawing.Imaging

Partial Public Class RALVORIA_General_Functions

End Class

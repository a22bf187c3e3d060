''' <summary>
''' Declares a class with no members, fields, properties or behavior.
''' </summary>
Public Class ShowHide
End Class

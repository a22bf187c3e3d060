''' <summary>
''' Progress window of the LAVS actions: a header and a status line, shown on top while a call
''' to the register runs.
''' </summary>
Public Class Voortgang
End Class

Imports System.Windows.Forms
Imports TelneVio.Opstarten
''' <summary>
''' The form has no close button, so whoever opens it must close it.
''' </summary>
Public Class Voortgang

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class

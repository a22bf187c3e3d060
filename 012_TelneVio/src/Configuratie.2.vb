' Builds the form's components when constructed, and holds three equally sized string arrays plus
' two integer fields that start at -1.
Partial Public Class Configuratie
    Inherits System.Windows.Forms.Form

    Dim fileOpened As Boolean = False
    ''' <summary>
    ''' New String(10) sets the upper bound to 10, giving 11 slots, indices 0 to 10.
    ''' </summary>
    Dim lsMonsterAutoNrVoorloper() As String = New String(10) {}
    Dim lsMonsterAutoNrNrDigits() As String = New String(10) {}
    Dim lsMonsterAutoNrAchtervoegsel() As String = New String(10) {}
    Dim liLastIndexMonsterInvoerAutoNr As Integer = -1
    Dim liOnthoudDefaultLabo As Integer = -1

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

End Class

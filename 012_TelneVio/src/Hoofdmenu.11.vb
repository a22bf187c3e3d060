' Declares two delegate types on this form, each taking a Voortgang by reference and a string.
Partial Class Hoofdmenu
    Inherits System.Windows.Forms.Form

    Private Delegate Sub UpdateStatusCallback(ByRef lvVoortgang As Voortgang, ByVal status As String)
    ''' <summary>
    ''' Same signature as UpdateStatusCallback, but public, so code outside Hoofdmenu can use it.
    ''' </summary>
    Public Delegate Sub delChangeVoortgang(ByRef lvVoortgang As Voortgang, ByVal str As String)

End Class

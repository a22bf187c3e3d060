' Holds one shared frmVoortgangRapport instance, created with the module, for use across the
' program.
Imports RALVORIA.Asbestos
Imports Microsoft.Office.Interop
Imports typen = ZalroRel.AlgemeenVar.tandpaks
Imports ZalroRel.AlgemeenVar
Namespace ZalroRel
Public Module RapportVoortgang
    Public VoortgangRapportfrm As New frmVoortgangRapport

End Module
End Namespace

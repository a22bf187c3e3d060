' Progress values are mirrored onto the two bars of the form reached through
' RapportVoortgang.VoortgangRapportfrm. Reading or assigning ProgressBarx1 and ProgressBarx2 is
' what pushes a value across, so each update needs one of these accessors to run.
Namespace ZalroRel
Public Class frmVoortgangRapport

    Private mProgressBar As System.Windows.Forms.ProgressBar

    Private Sub frmVoortgangRapport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    End Sub
    Public Property ProgressBarx1() As System.Windows.Forms.ProgressBar
        Get
            ' Maximum is raised before Value is assigned because a ProgressBar throws when Value
            ' exceeds Maximum, so the bar grows to fit instead of failing.
            If RapportVoortgang.VoortgangRapportfrm.ProgressBar1.Maximum < Me.ProgressBar1.Value Then
                RapportVoortgang.VoortgangRapportfrm.ProgressBar1.Maximum = Me.ProgressBar1.Value
            End If

            RapportVoortgang.VoortgangRapportfrm.ProgressBar1.Value = Me.ProgressBar1.Value
            Return Me.ProgressBar1
        End Get
        Set(ByVal Value As System.Windows.Forms.ProgressBar)
            ' Only Value.Value of the assigned bar is used; the bar object itself is not stored.
            If RapportVoortgang.VoortgangRapportfrm.ProgressBar1.Maximum < Value.Value Then
                RapportVoortgang.VoortgangRapportfrm.ProgressBar1.Maximum = Value.Value
            End If
            RapportVoortgang.VoortgangRapportfrm.ProgressBar1.Value = Value.Value
        End Set
    End Property
    Public Property ProgressBarx2() As System.Windows.Forms.ProgressBar
        Get
            ' This getter copies this form's ProgressBar1 value onto ProgressBar2 and returns
            ' ProgressBar1.
            If RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Maximum < Me.ProgressBar1.Value Then
                RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Maximum = Me.ProgressBar1.Value
            End If

            RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Value = Me.ProgressBar1.Value
            Return Me.ProgressBar1
        End Get
        Set(ByVal Value As System.Windows.Forms.ProgressBar)
            If RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Maximum < Value.Value Then
                RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Maximum = Value.Value
            End If
            RapportVoortgang.VoortgangRapportfrm.ProgressBar2.Value = Value.Value
        End Set
    End Property
    Private Sub frmVoortgangRapport_Activated(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
End Class
End Namespace

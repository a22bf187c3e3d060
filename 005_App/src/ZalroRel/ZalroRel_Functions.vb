' Report processing is gated on an activation check. The constructor sets
' App.Folders.FolderPaths.IsReady only when the given code matches. VerwerkRapport then either
' forwards to LoadReport or returns a licence message with Btn left at 0. An instance must be
' built first, because the constructor resets the flag to False.
Namespace ZalroRel
Public Class ZalroRel_Functions

    Public Sub New(ByVal ActivationCode As String, ByRef ResultActivation As Boolean)
        'inschrijven in het IO object
        App.Folders.FolderPaths.IsReady = False

        ResultActivation = False
        If ActivationCode = "LIU04MN.7JK,-23K.-P(*?++1=-6I89J" Then
            App.Folders.FolderPaths.IsReady = True
            ResultActivation = True
        End If
        Try
            'primair bepalen van de algemene site variabelen
            App.Configuration.ConfigFileReader.GeneralFunctions = New RALVORIA.General.RALVORIA_General_Functions("*1BeF:ystEmaPp0werV0nb,afds", False)
        Catch objException As Exception
            ' A failure here reports false to the caller but leaves IsReady as set above, so
            ' VerwerkRapport may still run.
            ResultActivation = False
        End Try
    End Sub

    Public Structure result
        Dim Header As String
        Dim Message As String
        Dim Btn As Integer
    End Structure
    Public Function VerwerkRapport(ByRef ConfigDir As String, ByVal LogoPrint As Integer, ByVal Rapport As String, ByVal TranslationShowNumbers As String, ByVal RapRax As String) As result
        If Not App.Folders.FolderPaths.IsReady Then
            VerwerkRapport.Header = "Licentiecode"
            VerwerkRapport.Message = "U hebt geen geldige licentiecode."
        Else
            VerwerkRapport = App.Folders.FolderPaths.LoadReport(ConfigDir, LogoPrint, Rapport, TranslationShowNumbers, RapRax)
        End If
    End Function

End Class
End Namespace

Imports System.IO

Partial Class Hoofdmenu

    ''' <summary>
    ''' The caption of the delete menu item and button: deleting a project, or, on the archive tab
    ''' ("ARCHIEF"), removing it from the archive.
    ''' </summary>
    Public Sub SetCaptionsVerwijderen(ByVal lsModus As String)
        Dim lsCaption As String = TEKST(733)
        If lsModus = "ARCHIEF" Then lsCaption = TEKST(733) & " uit archief"
        mnProjectVerwijderen.Text = lsCaption
        tstrpMnProjectVerwijderen.Text = lsCaption
        tstrpMnProjectVerwijderen.ToolTipText = lsCaption
    End Sub

    ''' <summary>
    ''' Shows the send and receive items as ShowVerzendenEnOntvangen sets them: "1" neither, "2"
    ''' only send, "3" only receive, anything else both. lbShowSep tells whether one is shown.
    ''' </summary>
    Public Sub SetMenuCommuniceren(ByRef lbShowSep As Boolean)
        Dim lbVerzenden As Boolean = gsShowVerzendenEnOntvangen <> "1" And gsShowVerzendenEnOntvangen <> "3"
        Dim lbOntvangen As Boolean = gsShowVerzendenEnOntvangen <> "1" And gsShowVerzendenEnOntvangen <> "2"
        mnProjectCommuniceren.Visible = lbVerzenden
        tstrpProjectCommuniceren.Visible = lbVerzenden
        mnProjectCommunicerenAlleenOntvangen.Visible = lbOntvangen
        tstrpProjectCommunicerenAlleenOntvangen.Visible = lbOntvangen
        lbShowSep = lbVerzenden Or lbOntvangen
        tstrpSepSendReceive.Visible = lbShowSep
    End Sub

    ''' <summary>
    ''' The lab order menu and button show only while orders wait in "Niet verzonden opdrachten"
    ''' (an .OINF file each).
    ''' </summary>
    Public Sub SetButtonMenuNogNietVerzondenOpdrachten()
        Dim lbTonen As Boolean = False
        Try
            lbTonen = Directory.GetFiles(gsDirConfigCentraal & "Niet verzonden opdrachten\", "*.OINF").Length > 0
        Catch ex As Exception
        End Try
        mnLabopdrachten.Visible = lbTonen
        tstrpLabopdrachtenOverzichtNietVerzonden.Visible = lbTonen
    End Sub

End Class

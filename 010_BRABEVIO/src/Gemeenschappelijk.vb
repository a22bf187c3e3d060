''' <summary>
''' Texts and checks shared by BRABEVIO_Export and the LAVS configuration form. The texts come
''' from text tables that are not part of this library: each accessor returns the number or name
''' it is given.
''' </summary>
Friend Module Gemeenschappelijk

    Public Const TEKST_SUB_ONTBREKENDE_INVOERWAARDE_EXPORT As String = "TEKST_SUB_ONTBREKENDE_INVOERWAARDE_EXPORT"
    Public Const TEKST_SUB_EXPORTEER_RESULTATEN_INVENTARISATIE As String = "TEKST_SUB_EXPORTEER_RESULTATEN_INVENTARISATIE"
    Public Const TEKST_SUB_VERZENDEN_GEGEVENS_STATUS As String = "TEKST_SUB_VERZENDEN_GEGEVENS_STATUS"
    Public Const TEKST_SUB_VERZENDEN_GEGEVENS_STATUS_RESULTAAT_1 As String = "TEKST_SUB_VERZENDEN_GEGEVENS_STATUS_RESULTAAT_1"
    Public Const TEKST_SUB_VERZENDEN_GEGEVENS_STATUS_RESULTAAT_2 As String = "TEKST_SUB_VERZENDEN_GEGEVENS_STATUS_RESULTAAT_2"
    Public Const TEKST_SUB_VERWERKTERROR As String = "TEKST_SUB_VERWERKTERROR"
    Public Const TEKST_SUB_STATUS_NOG_OP_VERWERKEN_OF_ONTVANGEN As String = "TEKST_SUB_STATUS_NOG_OP_VERWERKEN_OF_ONTVANGEN"
    Public Const TEKST_SUB_ONTBREKENDE_REFERENCEID As String = "TEKST_SUB_ONTBREKENDE_REFERENCEID"

    Public Function GetTaalTekst(ByVal piNummer As Integer) As String
        Return piNummer.ToString
    End Function

    ''' <summary>
    ''' An entity id (KvK number) is digits only; anything else gives the error code "00000040".
    ''' </summary>
    Public Function ControleerEntityId(ByVal psEntityId As String, ByVal psType As String) As String
        If psEntityId = "" OrElse Not psEntityId.All(AddressOf Char.IsDigit) Then Return "00000040"
        Return psEntityId
    End Function

    Public Sub InstellingenDirectories(ByRef piStatus As Integer, ByVal psDirConfigCentraal As String)
        Global.BRABEVIO.Convert.ControleerConfigMap(piStatus, psDirConfigCentraal)
    End Sub

End Module

Friend Module KvkUtility

    Public Function GetString(ByVal piNummer As Integer) As String
        Return piNummer.ToString
    End Function

    ''' <summary>
    ''' Part piDeel (from 1) of a service message, the parts being separated by double quotes.
    ''' </summary>
    Public Function GetTekstDeel(ByVal psTekst As String, ByVal piDeel As Integer) As String
        Dim lsDelen() As String = Split(psTekst, """")
        If piDeel < 1 OrElse piDeel > lsDelen.Length Then Return ""
        Return lsDelen(piDeel - 1)
    End Function

End Module

Friend Class Helper

    Public Shared Function vertaling(ByVal piNummer As Integer) As String
        Select Case piNummer
            Case 22056 : Return "referenceid" ' BRABEVIO_Export.7.vb:339 reads the same reply item by this name
            Case 22104 : Return "VERWERKT" ' BRABEVIO_Export.7.vb:368, the same status loop
            Case 22142 : Return "FOUTIEF" ' BRABEVIO_Export.7.vb:371, the same status loop
            Case 22264 : Return "ONTVANGEN" ' BRABEVIO_Export.7.vb:375, the same status loop
            Case 22286 : Return "BEZIG MET VERWERKEN" ' BRABEVIO_Export.7.vb:375, the same status loop
        End Select
        Return piNummer.ToString
    End Function

End Class

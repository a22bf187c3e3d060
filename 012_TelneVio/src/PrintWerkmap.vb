''' <summary>
''' Het werkblad van de werkmap die mnPrintWerkmapToPrinter afdrukt: een document met de gegevens
''' van het project, de bijlagen en de foto's die met de werkmap meegaan. "TEST" telt de regels,
''' "PRINT" maakt het document in TXText_Formulier, dat daarna wordt opgeslagen en afgedrukt.
''' </summary>
Public Class PrintWerkmap
    Inherits Form

    ''' <summary>
    ''' The text control fills the whole form. VulWerkblad hands it the finished document as one
    ''' string through its Text property.
    ''' </summary>
    Friend WithEvents TXText_Formulier As New AxTx4oleLib.AxTXTextControl With {.Dock = DockStyle.Fill}

    Public Property SetModus As String = ""

    Public Sub New()
        Text = "Werkblad"
        Controls.Add(TXText_Formulier)
    End Sub

    ''' <summary>
    ''' A mode of "TEST" only returns counts through the ByRef parameters; any other mode builds the
    ''' text. Each list is read from index 1 up to its count, so index 0 is skipped. Each array
    ''' needs at least count + 1 elements, and lsJpgComment must be as long as lsJpgList.
    ''' </summary>
    Public Sub VulWerkblad(ByVal lsModus As String, ByRef liNrFW As Integer, ByRef liNrFWGekozen As Integer, ByVal lsNrOverig() As String, ByVal lsOmschrijvingOverig() As String, ByVal liNrOverigen As Integer,
                 ByVal lsJpgList() As String, ByVal lsJpgComment() As String, ByVal liNrJPGdocs As Integer, ByVal liNrPDFdocsGekozen As Integer, ByVal lsOverigeList() As String, ByVal liNrOverigeDocs As Integer)
        If lsModus = "TEST" Then
            ' The PDF attachments are left out of this count. For example, 2 evidence items, 3
            ' photos and 1 other document give 6, and all 6 are reported as chosen.
            liNrFW = liNrOverigen + liNrJPGdocs + liNrOverigeDocs
            liNrFWGekozen = liNrFW
            Exit Sub
        End If
        Dim lsDoc As New System.Text.StringBuilder
        lsDoc.AppendLine("Werkblad " & gsProjnaam & "  " & Format(Now, "dd-MM-yyyy HH:mm"))
        lsDoc.AppendLine(PROJOMSCH)
        lsDoc.AppendLine(Trim(gsLocationStreet & " " & gsLocationNumber & gsLocationNumberLetter & " " & gsLocationNumberAddition) & ", " & POSTCODE & " " & WOONPLAATS)
        lsDoc.AppendLine()
        ' A heading is written only when its list has entries, so an empty list leaves no heading.
        If liNrJPGdocs > 0 Then lsDoc.AppendLine("Foto's:")
        For liIndex As Integer = 1 To liNrJPGdocs
            lsDoc.AppendLine(vbTab & System.IO.Path.GetFileName(lsJpgList(liIndex)) & vbTab & lsJpgComment(liIndex))
        Next
        If liNrOverigen > 0 Then lsDoc.AppendLine("Bewijs:")
        For liIndex As Integer = 1 To liNrOverigen
            ' Evidence lines put the description before the file name, the reverse of the photo
            ' lines. Only the file name is kept, without its folder.
            lsDoc.AppendLine(vbTab & lsOmschrijvingOverig(liIndex) & vbTab & System.IO.Path.GetFileName(lsNrOverig(liIndex)))
        Next
        If liNrOverigeDocs > 0 Then lsDoc.AppendLine("Overige documenten:")
        For liIndex As Integer = 1 To liNrOverigeDocs
            lsDoc.AppendLine(vbTab & System.IO.Path.GetFileName(lsOverigeList(liIndex)))
        Next
        lsDoc.AppendLine()
        lsDoc.AppendLine("PDF-bijlagen: " & liNrPDFdocsGekozen.ToString)
        ' AppendLine ends each line with CR LF, which is replaced by a single LF before the text
        ' reaches the control.
        TXText_Formulier.Text = lsDoc.ToString.Replace(vbCrLf, vbLf)
    End Sub
End Class

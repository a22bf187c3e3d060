' Accessor of the library's hidden strings. Their data is not in the project: each call returns
' the number it is given, as text; only a number whose value the project's own plain code pins
' answers that value (the pin named beside it).
Namespace Global.Loader

    Public Class ResourceLoader

        Public Shared Function DecryptString(ByVal Number As Integer) As String
            Select Case Number
                Case 5532, 5578, 5624, 5670 : Return "LaboConfig.xml" ' the lab configuration file (008 Validatie.vb:494-498)
                Case 5716, 5792 : Return "Workflow" ' its lab sections (008 Validatie.vb:510)
                Case 5744 : Return "LaboratoriumNaam" ' (008 Validatie.vb:510)
                Case 5756 : Return "nobatch" ' the fibre count modes of the same filter (008 Validatie.vb:517)
                Case 5762 : Return "if_submitted" ' (008 Validatie.vb:517)
                Case 5768 : Return "fibrecount" ' (008 Validatie.vb:517)
                Case 5834, 5850, 5866, 6094, 6228, 6354 : Return "-10281" ' the required-field colours and their default (012 Deskresearchbronnen.2.vb:250-259, Configuratie.5.vb:580, ShowHide.3.vb:137)
                Case 22218 : Return "OK|001" ' no samples: the caller's TEKST 2879 (012 Inspectie.19.vb:497,502)
                Case 22240 : Return "OK|002" ' no exposure times configured: TEKST 2880 (012 Inspectie.19.vb:506)
                Case 22256 : Return "|" ' key and data of a project line (012 Database.4.vb:279)
                Case 22456, 22462 : Return "#" ' the fields of an entry (012 Inspectie.19.vb:523)
                Case 22470 : Return "|" ' the entries (012 Inspectie.19.vb:517)
                Case 22476 : Return "#NON|" ' an entry without samples (012 Inspectie.19.vb:524)
                Case 22490 : Return "OK|" ' (012 Inspectie.19.vb:497)
                Case 32028, 32034 : Return "\" ' the path separator cut off (007 Algemeen.14.vb:142-143)
            End Select
            Return Number.ToString()
        End Function

    End Class

End Namespace

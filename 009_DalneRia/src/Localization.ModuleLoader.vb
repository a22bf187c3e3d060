''' <summary>
''' Accessor of the part's hidden strings. Their table is not in the project, so each call returns
''' the number it is given, as text; only the values that the project's own plain code pins are
''' answered, each with its pin.
''' </summary>
Namespace Global.Localization

    Friend Class ModuleLoader

        Public Shared Function GetStringById(ByVal Id As Integer) As String
            Select Case Id
                ' frmLabOpdrachtDetect's grid columns: the load step (.3.vb:316-359) walks them in the designer's order (designer.vb:105), the two it holds as fields by index.
                Case 27748 : Return "Monstercode" ' pin: designer.vb:121
                Case 27786 : Return "Werkstation" ' pin: designer.vb:130
                Case 27828 : Return "Naam" ' pin: designer.vb:136
                Case 27864 : Return "Schedule_id" ' pin: designer.vb:143
                Case 27900 : Return "isARS" ' pin: designer.vb:159
                Case 27942 : Return "AutoLogoffTijd" ' pin: designer.vb:165
                Case 27988, 28296, 28688, 29396, 29512, 29538, 30304 : Return "Monstercode" ' pin: the sample code column, .5.vb:49 (its combo ComboBoxColumn1 gets the codes, .3.vb:475)
                Case 28064, 28646, 28714, 29564, 29594, 29910, 30274 : Return "isARS" ' pin: the analysis column, .5.vb:120 (its combo ComboBoxColumn2 gets the methods, .3.vb:505; compared with them, .6.vb:225)
                Case 29428 : Return "Werkstation" ' pin: the location ("lokatie", .6.vb:85) is TextBoxColumn1, .6.vb:306
                Case 28346 : Return "Naam" ' pin: the source is TextBoxColumn2, read as the sample's application, .6.vb:308
                Case 28370 : Return "Schedule_id" ' pin: the one text column left for the sample type; the others are written by field, .4.vb:59-67
                Case 28032 : Return Chr(0) ' pin: field separator of ExtractField, Utilities/FileTransferHelpers.vb:18 (field 5 read back, .3.vb:408)
                Case 30042 : Return "ISO14966Lucht" ' pin: AnalyseMethode chosen, .6.vb:226 (the names, FileTransferHelpers.GetAnalyseMethodNames)
                Case 30072 : Return "ISO14966Kleef" ' pin: .6.vb:228
                Case 30102 : Return "ISO14966Materiaal" ' pin: .6.vb:230
                Case 28322, 28328, 28334, 28340, 30140, 30146, 30152, 30158 : Return "" ' pin: GetExtraInformatie adds to these; its other caller starts them empty, .5.vb:35-45
                ' The lab's section of the lab information file as 012 writes it (Configuratie.5.vb:833-870); the web service login is kept under FTPUser/FTPPassword (Configuratie.7.vb:206-207).
                Case 26534, 29692, 29738 : Return "Laboratorium" ' pin: Configuratie.5.vb:833
                Case 26562 : Return "Naam" ' pin: Configuratie.5.vb:833
                Case 29720 : Return "FTPUser" ' pin: Configuratie.5.vb:860
                Case 29766 : Return "FTPPassword" ' pin: Configuratie.5.vb:870
                Case 29854 : Return "foutefoute" ' pin: DecryptString's answer to a text it can't read, Utilities/FileTransferHelpers.vb:224
                Case 31148 : Return "OK" ' pin: RegistreerAanvraagDetect's success, CommunicatieDetect.vb:73
            End Select
            Return Id.ToString
        End Function

    End Class

End Namespace

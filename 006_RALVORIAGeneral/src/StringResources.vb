''' <summary>
''' Accessor of the library's hidden strings. Their table is not in the project, so each call
''' returns the number it is given, as text; only a number whose value the project's own plain
''' code pins answers that value (the pin named beside it).
''' </summary>
Friend Module StringResources

    Public Function GetString(ByVal Number As Integer) As String
        Select Case Number
            Case 4938, 4986 : Return "0" ' pad of the table numbers (012 Opstarten.5.vb:2519,2636)
            Case 4944, 4964, 4992 : Return "=" ' number and text of the translation table (012 Opstarten.5.vb:2523,2567,2638)
            Case 4950 : Return Environment.NewLine ' the lines the table's WriteLine writes (ReadWriteTranslationTable lines 77, 139)
            Case 4958 : Return "'" ' comment line of the translation table (012 Opstarten.5.vb:2559)
            Case 4998 : Return "\\" ' (012 Opstarten.4.vb:273, ProperPath)
            Case 5006, 5012, 5018 : Return "\" ' the path separator ProperPath ends with (012 Opstarten.4.vb:273,276,277)
            Case 5036, 5042, 5048, 5054 : Return "|" ' the record separator of GetField/SetField (012 Opstarten.4.vb:226,240,254)
            Case 5060 : Return "200" ' (012 Opstarten.9.vb:412, ArchiveDate)
            Case 5070 : Return "20" ' (012 Opstarten.9.vb:415)
            Case 5078, 5084 : Return "0" ' (012 Opstarten.9.vb:419,424)
            Case 5164 : Return "1" ' translation numbers on (012 Opstarten.6.vb:22, gsShowTranslationNumbers)
            Case 5170 : Return "[empty]" ' (012 Opstarten.6.vb:34, TEKST, the same texts)
            Case 5188 : Return "[CRLF]" ' (012 Opstarten.6.vb:39)
            Case 5204 : Return "[SPACE]" ' (012 Opstarten.6.vb:49)
            Case 5222 : Return " " ' (012 Opstarten.6.vb:52)
            Case 8140 : Return "  " ' time and text of a log line, as the log's start line (RALVORIA_General_Functions.vb:18)
            Case 8148, 8160, 8172, 8184, 8196 : Return "|" ' CheckPipeAndHash (007 Algemeen.11.vb:300-303; 012 Inspectie.31.vb:114)
            Case 8154, 8166, 8178, 8190, 8202 : Return "#" ' CheckPipeAndHash (007 Algemeen.11.vb:300-303; 012 Inspectie.31.vb:114)
            Case 8658, 8664 : Return "_" ' the join of project code and name of a dropped file (012 Inspectie.20.vb:316)
            Case 8962 : Return "0" ' translation numbers off (012 Opstarten.3.vb:116)
            Case 8968 : Return "-NR " ' the four-character switch of translation numbers (012 Opstarten.3.vb:117-119)
            Case 8978 : Return "1" ' (012 Opstarten.3.vb:118)
            Case 8984 : Return "-VB " ' the four-character switch of prepare mode (012 Opstarten.3.vb:105-107)
            Case 10546, 10552, 10558, 10572, 10590, 10596 : Return "|" ' the list the caller joins with "|" (012 Hoofdmenu.7.vb:101)
        End Select
        Return Number.ToString
    End Function

    Public Function Translate(ByVal Number As Integer) As String
        Select Case Number
            Case 11866 : Return "|" ' (012 InputbMultiline.vb:71, the same key check)
            Case 11872 : Return "#" ' (012 InputbMultiline.vb:71)
        End Select
        Return Number.ToString
    End Function

End Module

''' <summary>
''' Accessor of the part's hidden strings. Their table is not in the project, so each call returns
''' the number it is given, as text; only the numbers that the project's own plain code pins answer
''' that value (each with its pin).
''' </summary>
Namespace StringResources

    Friend Class LookupTable

        Public Shared Function GetString(ByVal Number As Integer) As String
            Select Case Number
                ' The lab order grid's sample and package columns (frmLabOpdracht.7.vb MaakOpdrachtXML groups by the first, reads the second per row).
                Case 47994, 48468, 48494 : Return "ParCodeMarketingOorsprong"
                Case 48218, 48520, 48550 : Return "ParReference"
                Case 49168 : Return "OK" ' MaakOpdrachtXML's success (frmLabOpdracht.7.vb:576)
                ' The lab's section and keys of LaboratoriumLogin.ini (012 Configuratie.5.vb:833-877, Hoofdmenu2.vb:754-768, Inspectie.16.vb:130-136).
                Case 49422, 49530, 49576, 49622, 49676, 49736, 51364, 51484, 51542 : Return "Laboratorium"
                Case 49450 : Return "CommunicatieMethode"
                Case 49492 : Return "1" ' CommunicatieMethode's default (012 Hoofdmenu2.vb:754)
                Case 49558 : Return "FTPPath"
                Case 49604 : Return "FTPUser"
                Case 49650 : Return "FTPPassword"
                Case 49704 : Return "FTPFingerprint"
                Case 49764 : Return "FTPAddUserToPath"
                Case 49800 : Return "0" ' FTPAddUserToPath's default (012 Hoofdmenu2.vb:768)
                Case 51392 : Return "XSDOpdracht"
                Case 51512 : Return "Aanbodbestand"
                Case 51570 : Return "XSDAanbod"
                ' The lab's orders folder, locally and on its server (012 Configuratie.5.vb:857 CommunicatieMap).
                Case 49498 : Return "Requests"
                Case 49946 : Return "Requests/"
                ' CommunicatieMethode: folder "0", FTP "1", SFTP "2" (frmConfiguratieLaboratorium.vb:620-625).
                Case 50610 : Return "0"
                Case 49518 : Return "1"
                Case 49524, 50020, 50038, 50084 : Return "2"
                Case 49928 : Return "winscp" ' the SFTP technique (Communicatie.vb:10)
                Case 49934 : Return "1" ' FTPAddUserToPath set (frmConfiguratieLaboratorium.vb:634)
                Case 49922, 49940, 50026, 50032, 50044, 50050 : Return "/" ' the remote path separator; an SFTP path starts at "/" (AanbodBestand.vb:159)
                Case 49968 : Return "" ' FTPGetDirectoryList's success (Communicatie.vb:144)
                Case 50090 : Return "Controle: geslaagd" ' FTPUploadFile's success (Communicatie.vb:383; 012 Inspectie.30.vb:387)
                Case 51614 : Return ".OINF" ' a waiting order's info file (012 Inspectie.16.vb:200, OverzichtNietVerzondenOpdrachten.vb:218)
            End Select
            Return Number.ToString
        End Function

        Public Shared Function GetText(ByVal Number As Integer) As String
            Select Case Number
                ' The grid's sample combo (frmLabOpdracht.2.vb fills "ParCodeMarketingOorsprong" with the samples) and package combo (frmLabOpdracht.4.vb fills it with the lab's codes).
                Case 43808, 44572 : Return "ParCodeMarketingOorsprong"
                Case 44490, 44598 : Return "ParReference"
                ' The columns the row fill sets besides those: sources into the designer's read-only "IdentCode", the sample type into "ConfidenceLevel" (header "Methode").
                Case 43858 : Return "IdentCode"
                Case 43936 : Return "ConfidenceLevel"
                Case 43834, 43840, 43846, 43852 : Return ";" ' the seed of GetExtraInformatie's lists, which end each value with ";" and look for ";" & value & ";" (frmLabOpdracht.5.vb)
            End Select
            Return Number.ToString
        End Function

    End Class

End Namespace

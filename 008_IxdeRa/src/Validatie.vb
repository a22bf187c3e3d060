' Validates each configured laboratory's offer file against an XSD schema and then builds the list
' of sample records for the rest of the program. Valideer finds LaboConfig.xml (local folder
' first, then the central one), reads the contact data and walks the numbered Workflow sections.
' For each accepted section it can fetch files over FTP through Aanbodbestand, checks the XML with
' ValideerAanbodBestand and writes the chosen schema and XML paths back into the configuration.
' BepaalAantalLabsEnDetect walks the same sections to list laboratory names and collect the
' section numbers marked "detect", which Valideer receives as liDetectIndex and skips. Both filter
' sections on the fibrecount mode, so the write-only properties must be set before either method
' is called.
Imports System.IO
Imports System.Xml
Imports Configuration2
Imports FtpSessions

Public Class Validatie
    ''' <summary>
    ''' Identification values set through the write-only properties below; Valideer copies them into
    ''' Algemeen just before reporting a transport error.
    ''' </summary>
    Private msRALVORIABedrijfID As String = ""
    Private msProductVersion As String = ""
    Private msSerialNumber As String = ""
    Private msCompany As String = ""
    ''' <summary>
    ''' Filters the Workflow sections in both loops: "nobatch" keeps every section, "if_submitted"
    ''' keeps only the section named fibrecount (any case), and any other value, including the
    ''' default "", skips them all.
    ''' </summary>
    Private msFibrecountMode As String = ""
    ''' <summary>
    ''' The properties are write-only, so these values can be read only inside this class.
    ''' </summary>
    Public WriteOnly Property RALVORIABedrijfID() As String
        Set(ByVal value As String)
            msRALVORIABedrijfID = value
        End Set
    End Property
    Public WriteOnly Property ProductVersion() As String
        Set(ByVal value As String)
            msProductVersion = value
        End Set
    End Property
    Public WriteOnly Property SerialNumber() As String
        Set(ByVal value As String)
            msSerialNumber = value
        End Set
    End Property
    Public WriteOnly Property Company() As String
        Set(ByVal value As String)
            msCompany = value
        End Set
    End Property
    Public WriteOnly Property FibrecountMode() As String
        Set(ByVal value As String)
            msFibrecountMode = value
        End Set
    End Property

    ''' <summary>
    ''' Returns "OK" or a Dutch error text. On the way it fills lsFileConfigLaboratorium, the four
    ''' contact outputs, lsMonsters, liNrMonsters and giMonsterIndex. liLaboToUse is -1 for all
    ''' sections or one Workflow section number, and liDetectIndex, FLDS, KEYFLD and gs14Records are
    ''' read from index 1 up.
    ''' </summary>
    Public Function Valideer(ByVal lsDirConfig As String, ByVal lsDirConfigCentraal As String, ByRef lsFileConfigLaboratorium As String, ByVal lsSoftwareNaam As String, ByRef lsMonsters() As String, ByRef liNrMonsters As Integer, ByVal giNr14Records As Integer, ByVal gs14Records() As String, ByVal NFLDS As Integer, ByVal KEYFLD() As String, ByVal FLDS() As String, ByRef lsContactpersoonNaam As String, ByRef lsContactpersoonFunctie As String, ByRef lsContactpersoonEmail As String, ByRef lsContactpersoonTelefoon As String, ByRef giMonsterIndex As Integer, ByVal liNrDetect As Integer, ByVal liDetectIndex() As Integer, ByVal liLaboToUse As Integer, ByVal lsDirCommunication As String) As String

        Dim ConfigBestand As IniFile

        Dim r As Integer
        Dim FTPServer As String
        Dim FTPUser As String
        Dim FTPPassword As String
        Dim FTPFingerprint As String
        Dim FTPTechnique As String
        Dim FTPAddUserNameToPath As String
        Dim lsCommunicatieViaFTP As String
        Dim TempWachtwoord As String
        Dim OrigineelWachtwoord As String
        Dim ParameterName As String
        Dim lsLaboratoriumNaam As String
        Dim lsDirCommunicationLaboratorium As String
        Dim Algemeen As MelleRia.Algemeen
        Dim bOk As Boolean

        Dim lsUncValidatedLaboratoriumAanbodFile As String

        Dim bKeyFlds As Boolean
        Dim z As Integer
        Dim d As Integer

        Dim s1 As String

        Dim WorkflowMonstervolgordenummer As String

        Dim Voortgang As Voortgang

        Dim loAanbodBestand As Aanbodbestand

        Dim UnvalidatedCompleteLaboratoriumAanbodFile As String
        Dim lsValidatedCompleteLaboratoriumAanbodFile As String
        Dim laboratoriumAanbodBestandNaam As String

        ' The default result is the text "False". Each explicit exit below overwrites it before
        ' leaving.
        Valideer = CStr(False)
        ' The progress window is shown for the whole run, and every early exit closes, disposes
        ' and clears it before returning its message.
        Voortgang = New Voortgang
        Algemeen = New MelleRia.Algemeen
        Algemeen.Activation = "ACTIVATION_KEY_PLACEHOLDER"
        Voortgang.lblVoortganghead.Text = "Valideren Aanbodbestanden"
        Voortgang.lblVoortgang.Text = ""
        Voortgang.BringToFront()
        Voortgang.Show()
        AppHelpers.MeldVoortgang("Kijken naar Aanbodbestanden", Voortgang)

        ' The local configuration wins over the central one. Because the file name is appended
        ' directly, both folders must end with a path separator.
        lsFileConfigLaboratorium = ""
        If File.Exists(lsDirConfig & "LaboConfig.xml") = True Then
            lsFileConfigLaboratorium = lsDirConfig & "LaboConfig.xml"
        End If
        If lsFileConfigLaboratorium = "" And File.Exists(lsDirConfigCentraal & "LaboConfig.xml") = True Then
            lsFileConfigLaboratorium = lsDirConfigCentraal & "LaboConfig.xml"
        End If
        If lsFileConfigLaboratorium = "" Then
            Voortgang.Close()
            Voortgang.Dispose()
            Voortgang = Nothing
            Valideer = "Het laboratorium configuratiebestand is niet gevonden."
            Exit Function
        End If
        ConfigBestand = New IniFile(lsFileConfigLaboratorium)
        ' The contact values are handed back to the caller even when a later step fails. Only the
        ' name is required.
        lsContactpersoonNaam = ConfigBestand.ReadString("Contact", "NaamCollega", "")
        lsContactpersoonFunctie = ConfigBestand.ReadString("Contact", "FunctieCollega", "")
        lsContactpersoonEmail = ConfigBestand.ReadString("Contact", "EmailadresCollega", "")
        lsContactpersoonTelefoon = ConfigBestand.ReadString("Contact", "TelefoonnummerCollega", "")
        If lsContactpersoonNaam = "" Then
            Voortgang.Close()
            Voortgang.Dispose()
            Voortgang = Nothing
            Valideer = "Er is geen contactpersoon opgegeven in het laboratorium configuratiebestand."
            Exit Function
        End If

        'Haal eerst het complete aanbodbestand op van de centrale server
        'Dit betreft een onbewerkt aanbodbestand
        AppHelpers.MeldVoortgang("De te gebruiken aanbodbestanden worden geinitieerd.", Voortgang)
        ' This path is used only for its folder: that folder must hold files, and
        ' ValideerAanbodBestand searches it for the .xsd and .xml files.
        lsUncValidatedLaboratoriumAanbodFile = AppHelpers.PreValideerVoorCodering(ConfigBestand.ReadString("Workflow", "CompleteLaboratoriumAanbodFile", ""))
        ' Resolves the configuration file again with the same local-then-central rule and opens a
        ' fresh IniFile on it for the loop below.
        lsFileConfigLaboratorium = ""
        If File.Exists(lsDirConfig & "LaboConfig.xml") = True Then
            lsFileConfigLaboratorium = lsDirConfig & "LaboConfig.xml"
        End If
        If lsFileConfigLaboratorium = "" And File.Exists(lsDirConfigCentraal & "LaboConfig.xml") = True Then
            lsFileConfigLaboratorium = lsDirConfigCentraal & "LaboConfig.xml"
        End If
        ConfigBestand = New IniFile(lsFileConfigLaboratorium)

        Try
            Dim dirInfo As System.IO.DirectoryInfo
            Dim fileInfos() As System.IO.FileInfo
            Dim lsDirLabo As String
            ' An empty or invalid path, or a missing folder, throws and is reported by the Catch.
            ' A folder with no files clears the path, which the next check turns into the
            ' not-found message.
            lsDirLabo = System.IO.Path.GetDirectoryName(lsUncValidatedLaboratoriumAanbodFile)
            dirInfo = New System.IO.DirectoryInfo(lsDirLabo)
            fileInfos = dirInfo.GetFiles("*", System.IO.SearchOption.TopDirectoryOnly)
            If fileInfos.Length = 0 Then lsUncValidatedLaboratoriumAanbodFile = ""
        Catch ex As Exception
            lsUncValidatedLaboratoriumAanbodFile = "Laboratoriumaanbodbestand niet gevonden " & lsUncValidatedLaboratoriumAanbodFile
            Voortgang.Close()
            Voortgang.Dispose()
            Voortgang = Nothing
            Valideer = lsUncValidatedLaboratoriumAanbodFile
            Exit Function
        End Try
        If lsUncValidatedLaboratoriumAanbodFile = "" Then
            Voortgang.Close()
            Voortgang.Dispose()
            Voortgang = Nothing
            Valideer = "Laboratoriumaanbodbestand niet gevonden" & lsUncValidatedLaboratoriumAanbodFile
            Exit Function
        End If

        AppHelpers.MeldVoortgang("Lees laboratoriumaanbodbestanden overeenkomend aan de laboratoriumnaam", Voortgang)
        'Per aanbodbestand uitvoeren:
        Dim j As Integer = 0
        Dim k As Integer = 0
        Dim TempString As String

        ' Reads sections Workflow1, Workflow2, … until one has no LaboratoriumNaam, so a gap stops
        ' the walk. j is the section number and k counts the sections that reached validation.
        While True
            'Lees de labonaam
            j = j + 1
            lsLaboratoriumNaam = ConfigBestand.ReadString("Workflow" & j.ToString, "LaboratoriumNaam", "")

            If lsLaboratoriumNaam = "" Then
                'In principe is dit het einde van de min of meer eindeloze repeat
                Exit While
            End If

            ' Example: with mode "if_submitted", a section named "Fibrecount" is kept and one
            ' named "LabX" is skipped. With mode "", the first part is true and the inner test is
            ' false, so every section is skipped and Valideer ends with the no-laboratory message.
            If (msFibrecountMode <> "nobatch") AndAlso Not (msFibrecountMode = "if_submitted" And lsLaboratoriumNaam.ToLower = "fibrecount".ToLower) Then
                'Voor fibrecount moet alleen nieuwe batches inlezen bij aanmelding via de website,
                'Voor unieke aanmeldingscodes (standard of maxiflo) kan deze dus deze stap worden overgeslagen.
                'Op deze manier is iedere serie maar een keer te gebruiken
                GoTo VolgendeLaboratoriumnaam
            End If

            ' With liLaboToUse = 3, only section Workflow3 continues; -1 lets every section
            ' through.
            If Not (liLaboToUse = -1 Or liLaboToUse = j) Then GoTo VolgendeLaboratoriumnaam

            'Een gevonden laboratorium verderbehandelen
            bOk = False
            ' Sections whose number appears in liDetectIndex(1..liNrDetect) are skipped. Index 0
            ' is never read.
            If liNrDetect > 0 Then
                For d = 1 To liNrDetect
                    If liDetectIndex(d) = j Then
                        bOk = True
                    End If
                Next
            End If
            If bOk = True Then GoTo VolgendeLaboratoriumnaam
            'Haal Aanbodbestand op

            AppHelpers.MeldVoortgang(lsLaboratoriumNaam & " Bestanden worden controlleerderd op de centrale server", Voortgang)

            ' Only the presence of this setting is checked. The folder checked next is taken from
            ' Algemeen for "Digitoos" under lsDirCommunication, and it must exist on disk.
            lsDirCommunicationLaboratorium = ConfigBestand.ReadString("Workflow" & j.ToString, "DirLaboratoriumCommunication", "")
            If lsDirCommunicationLaboratorium = "" Then
                Voortgang.Close()
                Voortgang.Dispose()
                Voortgang = Nothing
                Valideer = "Digitoos aanbod map voor" & lsLaboratoriumNaam & " kan niet worden gevonden."
                Exit Function
            End If

            lsDirCommunicationLaboratorium = Algemeen.GetLaboratoryCommunicationFolder("Digitoos", lsDirCommunication)
            If lsDirCommunicationLaboratorium = "" OrElse Not Directory.Exists(lsDirCommunicationLaboratorium) Then
                Voortgang.Close()
                Voortgang.Dispose()
                Voortgang = Nothing
                Valideer = "Digitoos aanbod map voor" & lsLaboratoriumNaam & " kan niet worden bereikt." & lsDirCommunicationLaboratorium
                Exit Function
            End If

            ' Downloading runs only when the flag is "J" or "j". The default "N" goes straight to
            ' checking the files already in the central folder.
            lsCommunicatieViaFTP = ConfigBestand.ReadString("Workflow" & j.ToString, "CommunicatieViaFTP", "N")
            If lsCommunicatieViaFTP = "J" Or lsCommunicatieViaFTP = "j" Then
                'Bepaal lokaal laboratoriumAanbodBestand inclusief datum/tijd aanduiding
                'zodat deze kan worden gebruikt voor de validatie
                AppHelpers.MeldVoortgang(lsLaboratoriumNaam & " Bestanden worden gevalideerd", Voortgang)

                ' Each setting comes from this laboratory's own section. FTPTechnique defaults to
                ' "FTP", and the others default to empty.
                FTPServer = ConfigBestand.ReadString("Workflow" & j.ToString, "FTPServer", "")
                FTPUser = ConfigBestand.ReadString("Workflow" & j.ToString, "FTPUser", "")
                FTPPassword = ConfigBestand.ReadString("Workflow" & j.ToString, "FTPPassword", "")
                FTPFingerprint = ConfigBestand.ReadString("Workflow" & j.ToString, "FTPFingerprint", "")
                FTPTechnique = ConfigBestand.ReadString("Workflow" & j.ToString, "FTPTechnique", "FTP")
                FTPAddUserNameToPath = ConfigBestand.ReadString("Workflow" & j.ToString, "FTPAddUserNameToPath", "")

                ' The stored password is decoded with a fixed key and trimmed. If decoding yields
                ' "FOUT", the stored text is used unchanged.
                TempWachtwoord = FTPPassword
                If Not TempWachtwoord = "" Then
                    OrigineelWachtwoord = TempWachtwoord
                    AppHelpers.SetSleutel("CODERINGSSLEUTEL_PLACEHOLDER")
                    TempWachtwoord = Trim(AppHelpers.Decodeer(TempWachtwoord))
                    If TempWachtwoord = "FOUT" Then TempWachtwoord = OrigineelWachtwoord
                    FTPPassword = TempWachtwoord
                End If

                ' Server, user and the decoded password are all required; any one empty ends the
                ' whole validation.
                If FTPServer = "" Or FTPUser = "" Or FTPPassword = "" Then
                    Voortgang.Close()
                    Voortgang.Dispose()
                    Voortgang = Nothing
                    Valideer = "FTPServer, FTPUser of FTPPassword bestand ontbreken nog bij FTP notatie lijst in " & lsLaboratoriumNaam & "."
                    Exit Function
                End If

                ' Any exception raised while configuring or fetching is caught inside this block,
                ' so the loop goes on to check whatever offer file is in the central folder.
                loAanbodBestand = New Aanbodbestand
                With loAanbodBestand
                    Try
                        .Laboratoriumnaam = lsLaboratoriumNaam
                        .DirConfigCentraal = lsDirConfigCentraal
                        .DirConfig = lsDirConfigCentraal   'De lokale directory bevat op dit moment nog geen configbestanden

                        'Laboratorium aanbodbestand
                        laboratoriumAanbodBestandNaam = ConfigBestand.ReadString("Workflow" & j.ToString, "CompleteLaboratoriumAanbodFile", "")
                        ' Only the file name is kept; the folder part of the configured value is
                        ' dropped.
                        .AanbodBestand = Algemeen.RemovePath(laboratoriumAanbodBestandNaam)

                        'Laboratorium aanbodbestand datum/tijd
                        laboratoriumAanbodBestandNaam = ConfigBestand.ReadString("Workflow" & j.ToString, "CompleteLaboratoriumAanbodFileDateTimeStamp", "")
                        .AanbodBestandDateTimeStamp = laboratoriumAanbodBestandNaam

                        .FTPServer = FTPServer
                        .FTPUser = FTPUser
                        .FTPPassword = FTPPassword
                        .FTPFingerprint = FTPFingerprint
                        .FTPTechnique = FTPTechnique
                        .FTPAddUserNameToPath = FTPAddUserNameToPath

                        AppHelpers.MeldVoortgang(lsLaboratoriumNaam & " Transport van aanbod- en orderbestand vanaf de centrale server", Voortgang)
                        ' The returned text decides what follows. The login/server-failure message
                        ' does nothing. "No new offer files" writes the current file name and
                        ' timestamp back into the section. Any other text is reported through
                        ' MeldError and processing continues.
                        laboratoriumAanbodBestandNaam = loAanbodBestand.HaalAanbodBestandOp("")
                        If laboratoriumAanbodBestandNaam = "Uw inloggegevens zijn niet correct of er is een serverstoring opgetreden, probeer later opnieuw of neem contact op met Solmenix" Then
                        ElseIf laboratoriumAanbodBestandNaam = "Er staan geen nieuwe Aanbodbestanden op de server" Then
                            'Los status op deze opvangen en naar volgende laboratorium gaan
                            ConfigBestand.WriteString("Workflow" & j.ToString, "CompleteLaboratoriumAanbodFile", Algemeen.RemovePath(.AanbodBestand))
                            ConfigBestand.WriteString("Workflow" & j.ToString, "CompleteLaboratoriumAanbodFileDateTimeStamp", .AanbodBestandDateTimeStamp)
                        Else
                            ' These identification values are set before MeldError so that the
                            ' report carries them; FibrecountMode is copied afterwards.
                            Algemeen.SoftwareNaam = lsSoftwareNaam
                            Algemeen.RALVORIABedrijfID = msRALVORIABedrijfID
                            Algemeen.ProductVersion = msProductVersion
                            Algemeen.SerialNumber = msSerialNumber
                            Algemeen.Company = msCompany
                            'Geef een foutmelding, maar ga met de tool door
                            Algemeen.MeldError("Transport van aanbod- en orderbestand vanaf de centrale server", laboratoriumAanbodBestandNaam, True, 6, 2, False)
                            Algemeen.FibrecountMode = msFibrecountMode
                        End If

                    Catch ex As Exception
                    End Try
                End With
            End If

            '
            'Controleer de namen van de betreffende bestanden
            '1. Controleer het aanbodbestand
            '2. Controleer het laboratoriumOrderBestand
            'Uit beide bestanden komen de benodigde gegevens in XML formaat

            k = k + 1
            ' k is incremented for every section that gets this far, whether or not FTP was used.
            AppHelpers.MeldVoortgang(lsLaboratoriumNaam & " Bestanden worden eerst gecontroleerd op naam en verbinding", Voortgang)
            'Haal de bestandsnaam van het aanbodbestand op
            s1 = Algemeen.RemovePath(ConfigBestand.ReadString("Workflow" & j.ToString, "CompleteLaboratoriumAanbodFile", ""))
            If Not File.Exists(lsDirConfigCentraal & s1) Then
                Voortgang.Close()
                Voortgang.Dispose()
                Voortgang = Nothing
                Valideer = "Aanbodbestand voor " & lsLaboratoriumNaam & " ontbreekt."
                Exit Function
            End If

            Dim TempValidationCode As String
            ' On return, UnvalidatedCompleteLaboratoriumAanbodFile holds the chosen .xsd path and
            ' lsValidatedCompleteLaboratoriumAanbodFile holds the chosen .xml path. Anything other
            ' than "OK" is passed straight back to the caller.
            TempValidationCode = ValideerAanbodBestand(lsDirConfigCentraal & s1, System.IO.Path.GetDirectoryName(lsUncValidatedLaboratoriumAanbodFile), UnvalidatedCompleteLaboratoriumAanbodFile, lsLaboratoriumNaam, lsValidatedCompleteLaboratoriumAanbodFile)

            If Not TempValidationCode = "OK" Then
                Voortgang.Close()
                Voortgang.Dispose()
                Voortgang = Nothing
                Valideer = TempValidationCode
                Exit Function
            End If

            ' Records the schema and XML paths actually used in this laboratory's section of the
            ' configuration file.
            ConfigBestand.WriteString("Workflow" & j.ToString, "ValidatieSchemaFile", UnvalidatedCompleteLaboratoriumAanbodFile)
            ConfigBestand.WriteString("Workflow" & j.ToString, "ValidatieXMLFile", lsValidatedCompleteLaboratoriumAanbodFile)
VolgendeLaboratoriumnaam:
        End While

        ' k is 0 when every section was filtered out, skipped as detect, or the loop found no
        ' sections at all.
        If k < 1 Then
            Voortgang.Close()
            Voortgang.Dispose()
            Voortgang = Nothing
            Valideer = "Er is geen laboratorium gevonden waarvan de aanbodbestanden konden worden gevalideerd."
            Exit Function
        End If

        AppHelpers.MeldVoortgang("Aanbodbestanden worden in elkaar gezet", Voortgang)
        System.Threading.Thread.Sleep(500)

        'Nu zijn beide bestanden gelezen en kan een check worden gedaan op de aanwezigheid
        'van de monsterID en positie-, registratie- en stapelnummer
        'Opbouw van de velden :  FLDS(n) en KEYFLD(n)
        'In deze velden staan alle monsterkenmerken bij elkaar opgenomen.
        'Controleer de aanwezigheid van een 'monsterid', 'StapelNummer', 'PositieNummer' of  'RegistratieNummer'
        'In het veld KEYFLD(n) staat aangegeven of deze gegevens in het aanbodbestand staan
        '
        bKeyFlds = False
        ' Matching needs at least one index z in 1..NFLDS where both FLDS(z) and KEYFLD(z) are
        ' non-empty. With NFLDS = 0 this always fails.
        If NFLDS > 0 Then
            For z = 1 To NFLDS
                If Not FLDS(z) = "" And Not KEYFLD(z) = "" Then
                    bKeyFlds = True
                    Exit For
                End If
            Next z
        End If

        If bKeyFlds = False Then
            'Er kan geen match worden gemaakt tussen de gelezen aanbod gegevens en de gelezen order gegevens
            Voortgang.Close()
            Voortgang.Dispose()
            Voortgang = Nothing
            Valideer = "Er is onvoldoende informatie in het digitale aanbodbestand om een match te maken."
            Exit Function
        End If

        ' Without Preserve this empties lsMonsters but keeps liNrMonsters. If the caller passes 3,
        ' slots 1 to 3 become Nothing and new records start at slot 4.
        ReDim lsMonsters(liNrMonsters)

        ' There are two sources. With no 14-records, records are built from FLDS; otherwise the
        ' 14-records are copied as they stand.
        If giNr14Records = 0 Then
            If NFLDS > 0 Then
                ' giMonsterIndex restarts at 0 and counts only the records made in this call,
                ' while MonsterVolgordeNummer continues from the caller's liNrMonsters.
                giMonsterIndex = 0

                For r = 1 To NFLDS
                    If Not FLDS(r) = "" And Not KEYFLD(r) = "" Then
                        'Directe invoer van parameters
                        ParameterName = AppHelpers.StrExtract(FLDS(r), 10)
                        If Not ParameterName = "" Then
                            ParameterName = ParameterName.Replace(";", ",")
                            ' Each list item makes one record. Example: field 10 "A;B" with
                            ' liNrMonsters = 0 gives two records, with ParameterNaam A and B,
                            ' MonsterVolgordeNummer 1 and 2, and
                            ' MonsterVolgordeNummerTijdensValidatie 1 and 2.
                            z = 0
                            While True
                                ' doorloop elke monster
                                z = z + 1
                                WorkflowMonstervolgordenummer = AppHelpers.StrExtract(ParameterName, z)
                                If WorkflowMonstervolgordenummer = "" Then
                                    Exit While
                                End If
                                ' A record is a chain of Key=value pairs, each ended by ";".
                                ' Values come from fields 37, 20, 21, 24 and 6 of the FLDS entry,
                                ' and the other keys stay empty.
                                TempString = "MonsterID="
                                TempString = TempString & AppHelpers.StrExtract(FLDS(r), 37) & ";MonsterIDSoort="
                                TempString = TempString & AppHelpers.StrExtract(FLDS(r), 20) & ";ParameterNaam="
                                TempString = TempString & WorkflowMonstervolgordenummer & ";MonsterVolgordeNummer="
                                TempString = TempString & (liNrMonsters + 1).ToString & ";AanbodRegistratieNummer="
                                TempString = TempString & ";AanbodPositieNummer="
                                TempString = TempString & AppHelpers.StrExtract(FLDS(r), 21) & ";AanbodMonsterName="
                                TempString = TempString & ";AanbodObjectID="
                                TempString = TempString & AppHelpers.StrExtract(FLDS(r), 24) & ";AanbodCodeTypebepaling="
                                TempString = TempString & ";AanbodAanvullendeTestGegevens="
                                TempString = TempString & ";AanbodOpdrachtCode="
                                TempString = TempString & ";AanbodMonsterCode1="
                                TempString = TempString & AppHelpers.StrExtract(FLDS(r), 6) & ";AanbodMonsterCode2="
                                TempString = TempString & ";AanbodMonsterCode3="
                                TempString = TempString & ";AanbodMonsterCode4="
                                TempString = TempString & ";AanbodMonsterCode5="
                                TempString = TempString & ";AanbodMonsterCode6="
                                TempString = TempString & ";MonsterVolgordeNummerTijdensValidatie="
                                giMonsterIndex = giMonsterIndex + 1
                                TempString = TempString & giMonsterIndex.ToString & ";"
                                liNrMonsters = liNrMonsters + 1
                                ' The array grows by one for each record, so records sit at
                                ' indexes 1..liNrMonsters and slot 0 stays unused.
                                ReDim Preserve lsMonsters(liNrMonsters)
                                lsMonsters(liNrMonsters) = TempString
                            End While
                        End If
                    End If
                Next r
            End If
        Else
            For r = 1 To giNr14Records
                ' A 14-record whose third field is "AB" is left out; every other record is copied
                ' verbatim.
                If Not AppHelpers.StrExtract(gs14Records(r), 3) = "AB" Then
                    liNrMonsters = liNrMonsters + 1
                    ReDim Preserve lsMonsters(liNrMonsters)
                    lsMonsters(liNrMonsters) = gs14Records(r)
                End If
            Next r
        End If
        ' The count includes whatever the caller passed in, so this fails only when the caller
        ' passed 0 and nothing was added.
        If liNrMonsters = 0 Then
            Voortgang.Close()
            Voortgang.Dispose()
            Voortgang = Nothing
            Valideer = "Er zijn geen monsters gevonden in de aanbodbestanden."
            Exit Function
        End If
        AppHelpers.MeldVoortgang("Bestanden gevalideerd", Voortgang)
        ' Pauses half a second with the final message visible before closing the window.
        System.Threading.Thread.Sleep(500)
        Voortgang.Close()
        Voortgang.Dispose()
        Voortgang = Nothing
        Valideer = "OK"
    End Function

    ''' <summary>
    ''' Returns -1 when no LaboConfig.xml is found; otherwise it returns the number of sections that
    ''' pass the fibrecount filter, with their names in lsLabNamen(1..n). liDetectIndex holds
    ''' section numbers j, not positions in lsLabNamen. If section 1 is filtered out and section 2
    ''' is marked detect, lsLabNamen(1) is section 2's name and liDetectIndex(1) is 2.
    ''' </summary>
    Public Function BepaalAantalLabsEnDetect(ByVal lsDirConfig As String, ByVal lsDirConfigCentraal As String, ByRef lsFileConfigLaboratorium As String, ByRef liNrDetect As Integer, ByRef liDetectIndex() As Integer, ByRef lsLabNamen() As String, ByVal lsDetectAanmeldingFlag As String) As Integer
        Dim ConfigBestand As IniFile
        Dim j As Integer
        Dim liAantalLabs As Integer
        Dim lsLaboratoriumNaam As String

        ' The detect outputs are reset first, so the -1 return leaves liNrDetect at 0 and
        ' liDetectIndex holding only slot 0.
        liNrDetect = 0
        ReDim liDetectIndex(liNrDetect)
        lsFileConfigLaboratorium = ""
        If File.Exists(lsDirConfig & "LaboConfig.xml") = True Then
            lsFileConfigLaboratorium = lsDirConfig & "LaboConfig.xml"
        End If
        If lsFileConfigLaboratorium = "" And File.Exists(lsDirConfigCentraal & "LaboConfig.xml") = True Then
            lsFileConfigLaboratorium = lsDirConfigCentraal & "LaboConfig.xml"
        End If
        If lsFileConfigLaboratorium = "" Then
            BepaalAantalLabsEnDetect = -1
            Exit Function
        End If
        ConfigBestand = New IniFile(lsFileConfigLaboratorium)

        ' Names are stored from index 1; slot 0 stays empty.
        liAantalLabs = 0
        ReDim lsLabNamen(liAantalLabs)
        j = 0
        While True
            j = j + 1
            lsLaboratoriumNaam = ConfigBestand.ReadString("Workflow" & j.ToString, "LaboratoriumNaam", "")
            If lsLaboratoriumNaam = "" Then
                'In principe is dit het einde van de min of meer eindeloze repeat
                Exit While
            End If

            ' This is the same filter Valideer uses, so both methods see the same set of sections
            ' for a given mode.
            If (msFibrecountMode <> "nobatch") AndAlso Not (msFibrecountMode = "if_submitted" And lsLaboratoriumNaam.ToLower = "fibrecount".ToLower) Then
                'Voor fibrecount moet alleen nieuwe batches inlezen bij aanmelding via de website,
                'Voor unieke aanmeldingscodes (standard of maxiflo) kan deze dus deze stap worden overgeslagen.
                'Op deze manier is iedere serie maar een keer te gebruiken
                GoTo VolgendeLaboratoriumnaam
            End If

            'Laboratoriumnaam ophalen
            liAantalLabs = liAantalLabs + 1
            ' The name list grows by one for each kept section, in section order.
            ReDim Preserve lsLabNamen(liAantalLabs)
            lsLabNamen(liAantalLabs) = lsLaboratoriumNaam

            ' Detect markings are collected only when the flag is exactly "GEEN", and a section
            ' counts only when its GecontroleerdOp value is exactly "detect" (case-sensitive).
            If lsDetectAanmeldingFlag = "GEEN" Then
                lsLaboratoriumNaam = ConfigBestand.ReadString("Workflow" & j.ToString, "GecontroleerdOp", "")
                If lsLaboratoriumNaam = "detect" Then
                    liNrDetect = liNrDetect + 1
                    ReDim Preserve liDetectIndex(liNrDetect)
                    liDetectIndex(liNrDetect) = j
                End If
            End If
VolgendeLaboratoriumnaam:
        End While
        BepaalAantalLabsEnDetect = liAantalLabs
    End Function

    ''' <summary>
    ''' Returns "OK" or an error text. It finds the schema name in the offer XML, picks an .xsd and
    ''' a matching .xml in laboratoriumAanbodDirectory, and returns both paths by reference: the
    ''' .xsd path in laboratoriumAanbodBestandNaam and the .xml path in
    ''' laboratoriumAanbodBestandDateTimeStamp. It then loads the schema and the offer data into a
    ''' DataSet, so any read error comes back as the message.
    ''' </summary>
    Private Function ValideerAanbodBestand(ByVal XMLFileExportMonster As String, ByVal laboratoriumAanbodDirectory As String, ByRef laboratoriumAanbodBestandNaam As String, ByVal LaboratoriumNaam As String, ByRef laboratoriumAanbodBestandDateTimeStamp As String) As String
        Dim dataReader As XmlTextReader
        Dim schemaReader As XmlTextReader
        laboratoriumAanbodBestandNaam = ""
        Dim ErrorCode As Integer
        Dim regelInhoud(0) As String
        Dim s As String
        ' lees eerst aanbodbestand
        Try
            Dim aanbodStream As FileStream
            Dim reader As StreamReader
            ' The file is read with the system default encoding and split on CRLF only, so a file
            ' with LF line ends becomes one long line. The search below still works on it.
            aanbodStream = New FileStream(XMLFileExportMonster, FileMode.Open)
            reader = New StreamReader(aanbodStream, System.Text.Encoding.Default)
            regelInhoud = Split(reader.ReadToEnd, vbCrLf)
            reader.Close()
            aanbodStream.Close()
        Catch ex As Exception
            ErrorCode = 1
        End Try

        If ErrorCode = 1 Or regelInhoud.Length < 1 Then
            ValideerAanbodBestand = "Bestand niet aanwezig " & XMLFileExportMonster
            Exit Function
        End If
        'Wat voor XML bestand is dit.
        s = ""

        ' Only the first line containing "<export" (any case) is used. Example: `<Export
        ' name="Aanbod_X">` gives s = "Aanbod_X" and the schema file Aanbod_X.xsd. Without such a
        ' line, s stays "".
        For j = 0 To regelInhoud.Length - 1
            If regelInhoud(j).ToLower.IndexOf("<export".ToLower) > -1 Then
                If regelInhoud(j).ToLower.IndexOf("name=""".ToLower) > -1 Then
                    s = regelInhoud(j).Substring(regelInhoud(j).ToLower.IndexOf("name=""".ToLower) + "name=""".Length)
                    If s.IndexOf("""") > -1 Then s = s.Substring(0, s.IndexOf(""""))
                    s = Trim(s)
                End If
                Exit For
            End If
        Next
        ' If the named schema is missing, the last .xsd in sorted order is used instead. With no
        ' .xsd at all, the schema path stays empty.
        If Not File.Exists(laboratoriumAanbodDirectory & "\" & s.Replace("<", "").Replace(">", "") & ".xsd") Then
            'Probeer het laatste aanbodbestand met aangegeven naam te pakken
            Try
                Dim lsFiles() As String = IO.Directory.GetFiles(laboratoriumAanbodDirectory, "*.xsd")
                If lsFiles.Length > 0 Then
                    Array.Sort(lsFiles)
                    laboratoriumAanbodBestandNaam = lsFiles(lsFiles.Length - 1)
                End If
            Catch ex As Exception
                ValideerAanbodBestand = "Fout Attaching XMLSchema"
                Exit Function
            End Try
        Else
            laboratoriumAanbodBestandNaam = laboratoriumAanbodDirectory & "\" & s.Replace("<", "").Replace(">", "") & ".xsd"
        End If

        Dim laboratoriumAanbodBestandDatum As String
        laboratoriumAanbodBestandDatum = ""
        laboratoriumAanbodBestandDateTimeStamp = ""
        If laboratoriumAanbodBestandNaam.LastIndexOf("_") > -1 AndAlso laboratoriumAanbodBestandNaam.Length >= laboratoriumAanbodBestandNaam.LastIndexOf("_") + 9 Then
            ' Skips the last "_" plus the 8 characters after it and stops at the first ".".
            ' "Schema_12345678901234.xsd" gives "901234". With fewer than 8 characters after the
            ' "_" the tail stays empty, and "_" is searched in the full
            ' path.
            laboratoriumAanbodBestandDatum = laboratoriumAanbodBestandNaam.Substring(laboratoriumAanbodBestandNaam.LastIndexOf("_") + 9)
            If laboratoriumAanbodBestandDatum.IndexOf(".") > -1 Then laboratoriumAanbodBestandDatum = laboratoriumAanbodBestandDatum.Substring(0, laboratoriumAanbodBestandDatum.IndexOf("."))
        End If
        'As result of a filename alteration in the SQL-view, actual the * was added to filename to ensure scanning all ...
        Try
            ' Looks for an XML whose name ends in "_" plus the suffix found above, for example
            ' "*_901234.xml", and takes the first file returned. Failing that, it takes the last
            ' .xml in sorted order.
            Dim lsFiles() As String = IO.Directory.GetFiles(laboratoriumAanbodDirectory, "*_" & laboratoriumAanbodBestandDatum & ".xml")
            If lsFiles.Length > 0 Then
                laboratoriumAanbodBestandDateTimeStamp = lsFiles(0)
            Else
                lsFiles = IO.Directory.GetFiles(laboratoriumAanbodDirectory, "*.xml")
                If lsFiles.Length > 0 Then
                    Array.Sort(lsFiles)
                    laboratoriumAanbodBestandDateTimeStamp = lsFiles(lsFiles.Length - 1)
                End If
            End If
        Catch ex As Exception
            ValideerAanbodBestand = "Geen bestanden gevonden"
            Exit Function
        End Try

        ' This happens only when the folder holds no .xml files at all.
        If laboratoriumAanbodBestandDateTimeStamp = "" Then
            ValideerAanbodBestand = "Geen datumtijdstempel gevonden in bestand "
            Exit Function
        End If

        'Open XML file
        Dim fs As FileStream = Nothing
        Dim fs2 As FileStream
        ' Both files are opened before any parsing. If the schema file cannot be opened, the
        ' already opened offer stream is closed before returning.
        Try
            fs = New FileStream(XMLFileExportMonster, FileMode.Open)
            fs2 = New FileStream(laboratoriumAanbodBestandNaam, FileMode.Open)
        Catch ex As Exception
            If Not fs Is Nothing Then fs.Close()
            ValideerAanbodBestand = "Het aanbodbestand kan niet worden geopend. Er is een " & LaboratoriumNaam & "-map gevonden, toch is het bestand ontbreekt. " & ex.Message
            Exit Function
        End Try

        ' The DataSet exists only to check that the data loads; nothing in it is returned.
        Dim t2DataSet As New DataSet
        t2DataSet.Locale = System.Globalization.CultureInfo.CurrentCulture

        'EERST SCHEMA EN DAN PAS ORDER INLEZEN
        Try
            ' The schema is loaded first so the offer data is read into its tables and columns.
            ' Clearing XmlResolver stops the readers from fetching external resources that the
            ' files refer to.
            schemaReader = New XmlTextReader(fs2)
            schemaReader.XmlResolver = Nothing
            t2DataSet.ReadXmlSchema(schemaReader)
        Catch ex As Exception
            fs.Close()
            ValideerAanbodBestand = "Fout bij het lezen van het XML-schema in de " & LaboratoriumNaam & "-map " & laboratoriumAanbodBestandNaam & " : " & ex.Message
            Exit Function
        Finally
            schemaReader.Close()
            fs2.Close()
        End Try

        ' Schema voer je maar één keer uit op het aanbodbestand.
        ' Daarna gooi je het weg
        For Each tb As Object In t2DataSet.Tables
            tb.PrimaryKey()
        Next

        'Fill the DataSet.
        Try
            ' Any exception raised while loading the offer data against the schema becomes the
            ' returned message; the finally block closes the reader and the stream in every case.
            dataReader = New XmlTextReader(fs)
            dataReader.XmlResolver = Nothing
            t2DataSet.ReadXml(dataReader)
        Catch ex As Exception
            ValideerAanbodBestand = "Fout bij het lezen van het aanbodbestand in de " & LaboratoriumNaam & "-map " & XMLFileExportMonster & " : " & ex.Message
            Exit Function
        Finally
            dataReader.Close()
            fs.Close()
        End Try

        For Each tb As Object In t2DataSet.Tables
            tb.PrimaryKey()
        Next
        ' Reaching here means both the schema and the data loaded, and that alone makes the result
        ' "OK".
        t2DataSet.Dispose()
        t2DataSet = Nothing
        ValideerAanbodBestand = "OK"
    End Function

End Class

' Holds the result codes and data structures exchanged with LAVS, plus helpers that prepare and
' run LAVS calls. SetLAVSMessageToText turns known texts into one-character codes. MatchLAVSEnum
' resolves a value first from a central list file, then from a local ConfigLavsLijsten.ini
' mapping, and finally through a pick-list dialog whose choice can be appended to that mapping.
' LAVSSetBerichtAlgemeen1 loads settings into an export object, reads its ini, selects an endpoint
' and validates it. LAVSStatusOpvragen builds a fresh export object, runs that setup first and
' only then asks for a case status.
Imports System.IO

Partial Public Class BRABEVIO_Export

    ''' <summary>
    ''' Only read in the shown code, as the second argument of VerwerkWaarde in
    ''' SetLAVSMessageToText.
    ''' </summary>
    Private NfBq6xa6c3 As String

#Region "Enumeraties"

    ''' <summary>
    ''' OK is 0, so a StructureRetourResultaatValidatie whose Resultaat was never set already reads
    ''' as OK; LAVSSetBerichtAlgemeen1 treats every other value as failure.
    ''' </summary>
    Public Enum EnumResultaatValidatie
        GeenOrganisatienaam = 1
        GeenSoftwarenaam = 2
        GeenEnityConcernedID = 3
        EnityConcernedIDNietConformOIN = 4
        EnityConcernedSubIDNietConformOIN = 5
        GeenGebruikersnaam = 6

        GebruikDLLNietToegestaan = 100
        OK = 0
    End Enum

    ''' <summary>
    ''' As with the validation enum, OK is 0 and is the value of an unset Resultaat;
    ''' LAVSStatusOpvragen acts only on OK.
    ''' </summary>
    Public Enum EnumResultaatBerichten
        OngeldigeActieStatusAlBekend = 1
        GeenOpdrachtGevondenMetZaakId = 2
        GeenZaakIdOpgegeven = 3        'Geen zaakid opgegeven
        VerplichtGegevenOntbreekt = 4
        InvalidOIN = 5
        OrganisatieGeenGeldigeInventariseerder = 6
        OKMaarGeenReferenceIDOntvangen = 7
        OKMaarStatusNietSuccesvolVerwerktDoorLAVS = 8
        OKMaarStatusNogOpVerwerkenOfOntvangen = 9
        OpdrachtNietToegewezenAanUwOrganisatie = 10
        OpgegevenContactpersoonBestaatNiet = 11
        ErBestaatAlEenActieveMelding = 12
        ''' <summary>
        ''' Alias with the same value 12 as ErBestaatAlEenActieveMelding, so a Resultaat of 12
        ''' cannot tell which of the two names was meant.
        ''' </summary>
        Herhaal = ErBestaatAlEenActieveMelding 'BerichtInfo HERHAAL|<meldingId>
        OngeldigeWaardeVoorLaboratorium = 13
        OngeldigOpdrachttype = 14
        CannotFindCertificate = 15
        OnbekendAdresInOpdracht = 16
        FoutKoppeling = 17             'Koppeling niet op te zetten (basisgegevens onvolledig)

        CertificaatOnjuist = 98
        OnbekendeFout = 99
        GebruikDLLNietToegestaan = 100
        OK = 0
    End Enum

    ''' <summary>
    ''' Stored in SelectEndPointAddress by LAVSSetBerichtAlgemeen1, chosen from the configured
    ''' connection type or the development flag.
    ''' </summary>
    Public Enum UseEndPointAddress
        InrichtingViaCertificaat = 1
        InrichtingOpen = 2
        ProductieViaCertificaat = 3
        ProductieViaOpen = 4
    End Enum

    Public Structure StructureBronType
        Dim ID As String
        Dim IndexBronnen As String
    End Structure

    Public Structure StructureBronnen
        Dim ID As String
        Dim Bronnaam As String
    End Structure

    ''' <summary>
    ''' Type says whether this describes an address or a named complex part; an unset Type reads as
    ''' NoComplex because that member is 0.
    ''' </summary>
    Public Structure StructureComplexPart
        Dim Type As StructureComplexPartType
        Dim Postcode As String
        Dim huisnummer As String
        Dim huisletter As String
        Dim huisToevoeging As String
        Dim Straatnaam As String
        Dim Plaatsnaam As String
        Dim complexDeelNaam As String
        Dim UniqueID As String
    End Structure

    Public Enum StructureComplexPartType
        NoComplex = 0
        Address = 1
        ComplexPart = 2
    End Enum

    Public Structure StructurePlaatsElementen
        Dim ID As String
        Dim IndexRuimten As String
    End Structure

    Public Structure StructureRetourResultaat
        Dim Resultaat As EnumResultaatBerichten
        Dim Bericht As String
        Dim BerichtInfo As String
        Dim ReferenceIDBericht As String
        Dim StatusBericht As String
        Dim MeldingID As String
    End Structure

    Public Structure StructureRetourResultaatValidatie
        Dim Resultaat As EnumResultaatValidatie
        Dim Bericht As String
        Dim BerichtInfo As String
    End Structure

    Public Structure LAVSImportComplexAddress
        Dim Type As String
        Dim Straat As String
        Dim Huisnummer As String
        Dim Huisletter As String
        Dim Toevoeging As String
        Dim postcode As String
        Dim plaats As String
    End Structure

    ''' <summary>
    ''' A complex read from a downloaded LAVS project; Addresses holds its addressable parts and
    ''' complex parts at 1 to NrAddresses.
    ''' </summary>
    Public Structure LAVSImportComplexData
        Dim ComplexID As String
        Dim ComplexNaam As String
        Dim LocatieAanduiding As String
        Dim NrAddresses As Integer
        Dim Addresses() As LAVSImportComplexAddress
    End Structure

#End Region

    ''' <summary>
    ''' Comparison is case-insensitive because both the input and every literal are lowered; for
    ''' example "Niet Aanwezig" becomes "niet aanwezig" and returns "E". Empty input returns "",
    ''' unknown text comes back unchanged with its original casing, and Nothing throws at
    ''' pCode.ToLower.
    ''' </summary>
    Public Function SetLAVSMessageToText(pCode As String) As String

        Dim lsTemp As Integer
        VerwerkWaarde(lsTemp, NfBq6xa6c3)
        Select Case pCode.ToLower
            Case "" : Return ""
            Case "leeggemaakt".ToLower : Return "9"
            Case "niet aanwezig".ToLower : Return "E"
            Case "zichtbaar materiaal".ToLower : Return "6"
            Case "inblik".ToLower : Return "7"
            Case "niet beoordeeld".ToLower : Return "8"
            Case "besmettelijkheidsklasse".ToLower : Return "A"
            Case "dwerglengte uit gemaal".ToLower : Return "D"
            Case "straat ontbreekt".ToLower : Return "F"
            Case "particuliere woning afsluiting noodzakelijk".ToLower : Return "G"
            Case "adres is inmiddels geconstateerd".ToLower : Return "H"
            Case "dwerglengte na gemaal".ToLower : Return "I"
            Case "niet schoon".ToLower : Return "J"
            Case "publieke gebouwen".ToLower : Return "L"
            Case "vlees en vleeswaren".ToLower : Return "M"
            Case "zuivel en eieren".ToLower : Return "N"
            Case "cadaverisering".ToLower : Return "C"  '15-12-2016
            ' The capital M does no harm: the literal is lowered like all the others before
            ' comparing.
            Case "Minderjarig".ToLower : Return "P"         '15-12-2016
            Case Else : Return pCode
        End Select

    End Function

    ''' <summary>
    ''' Resolves pValueToCheck in three steps, returning at the first hit: the central list (value
    ''' matched against field 2, field 1 returned), then the local ConfigLavsLijsten.ini (field 1
    ''' matched, field 2 returned), then a dialog listing field 2 of every central line. Returns ""
    ''' for empty input or no selection, and the text "Cancel" when the list cannot be read or the
    ''' dialog is cancelled, so callers must test for that text.
    ''' </summary>
    Public Function MatchLAVSEnum(pValueToCheck As String, pFile As String, ByRef pProgressForm As Voortgang, pConcerns As String, pDirConfigCentral As String, pSoftwarename As String) As String
        'hier lijst ophalen en kijken indien voorkomt in lijst dan teruggeven anders tonen lijst en kunnen kiezen tonen in listbox
        'code: toevoegen aan lijst

        Dim lsLijst As String

        ' In VB, comparing Nothing with "" gives True, so a Nothing value returns here before any
        ' ToLower call can throw.
        If pValueToCheck = "" Or IsNothing(pValueToCheck) Then
            Return ""
        End If

        '**************************************************
        'inlezen file globaal //21-08-2015
        Dim file_Data As String()
        Try
            ' Open the file globaal
            Dim fs As FileStream = New FileStream(pDirConfigCentral & pFile, FileMode.Open)
            Dim reader As StreamReader = New StreamReader(fs, System.Text.Encoding.Default)
            file_Data = Split(reader.ReadToEnd, vbCrLf)

            ' Close the reader and the stream.
            reader.Close()
            fs.Close()

        Catch ex As Exception
            ' A read failure gives the same "Cancel" result as a cancelled dialog. The progress
            ' form is hidden while the message box shows and is restored afterwards; the Try
            ' blocks absorb the exception a Nothing pProgressForm raises.
            Try
                pProgressForm.Hide()
            Catch
            End Try
            MsgBox("invoerfout inlezen bestand.." & vbNewLine & pFile & vbNewLine & "laat het even weten aan de helpdesk..",
                   vbInformation, pSoftwarename)
            Try
                pProgressForm.Show()
                Application.DoEvents()
            Catch
            End Try

            Return "Cancel"
            '**************************************************
        End Try

        lsLijst = ""
        If file_Data.Length > 0 Then
            ' The first line whose field 2 matches, ignoring case, supplies the result; for a line
            ' with field 1 "X" and field 2 "abc", the value "ABC" returns "X". The loop runs from
            ' 1 to Length and indexes x - 1.
            For x As Integer = 1 To file_Data.Length
                If pValueToCheck.ToLower = GetVeldWaarde(file_Data(x - 1), 2).ToLower Then
                    lsLijst = GetVeldWaarde(file_Data(x - 1), 1)
                    Return lsLijst
                End If
            Next
        End If

        'lokaal lijst is nog niet bekend dan volgen...........................
        'file en pad alleen aanpassen
        Dim lsFileExt As String
        ' pFile must contain a backslash. Without one, LastIndexOf returns -1 and Substring throws
        ' outside any Try. For example, "Lijsten\Velsavia.txt" gives
        ' "Lijsten\ConfigLavsLijsten.ini".
        lsFileExt = pFile.Substring(0, pFile.LastIndexOf("\")) & "\ConfigLavsLijsten.ini"
        ' lsLijst is always empty at this point, because a hit above returns directly.
        If lsLijst = "" Then
            If File.Exists(pDirConfigCentral & lsFileExt) = True Then
                '**************************************************
                'inlezen file globaal //21-08-2015
                Dim file_DataL As String()
                ' Errors here are swallowed, so an unreadable local file silently falls through to
                ' the dialog.
                Try
                    ' Open the file globaal
                    Dim fs As FileStream = New FileStream(pDirConfigCentral & lsFileExt, FileMode.Open)
                    Dim reader As StreamReader = New StreamReader(fs, System.Text.Encoding.Default)
                    file_DataL = Split(reader.ReadToEnd, vbCrLf)
                    ' Close the reader and the stream.
                    reader.Close()
                    fs.Close()

                    If file_DataL.Length > 0 Then
                        For x As Integer = 1 To file_DataL.Length
                            ' The key is compared with "?" removed, the same form the append below
                            ' writes, so a choice saved once is found here on the next call before
                            ' any dialog appears.
                            If pValueToCheck.Replace("?", "").ToLower = GetVeldWaarde(file_DataL(x - 1), 1).ToLower Then
                                lsLijst = GetVeldWaarde(file_DataL(x - 1), 2)
                                Return lsLijst
                            End If
                        Next
                    End If

                Catch ex As Exception
                End Try

            End If

        End If

        ' Its lines become list items in file order, so ListBox1.SelectedIndex can be used
        ' directly as an index into file_Data further down; this holds only while both lists keep
        ' the same order. Blank lines also become items.
        If lsLijst = "" AndAlso file_Data.Length > 0 Then
            Using fEnumLAVS As New BRABEVIO_checkByList
            With fEnumLAVS
                .Text = ""

                Dim lsTekst As String
                lsTekst = "Waarde: """ & pValueToCheck & """ staat niet in de waardenlijst!"
                ' pConcerns follows the closing quote directly, with no separator in between.
                If pConcerns <> "" Then
                    lsTekst = lsTekst & pConcerns & vbCrLf
                End If
                .RichTextBox1.Text = lsTekst & vbCrLf & "Selecteer een van onderstaande waarden,"

                With .ListBox1
                    .Items.Clear()
                    For x As Integer = 1 To file_Data.Length
                        .Items.Add(GetVeldWaarde(file_Data(x - 1), 2))
                    Next

                End With

                .Button1.Text = "Zie boven"
                .Button2.Text = "Annuleren"

                .Button3.Text = pSoftwarename
                .Button4.Text = "toevoegen aan waardenlijst"

                ' Starts unchecked on each call; the choice is saved to the local list only if the
                ' user checks Button4 before closing.
                .Button4.Checked = False

                .BringToFront()
                Try
                    pProgressForm.Hide()
                Catch
                End Try
                ' Every result other than Cancel counts as acceptance; with no item selected,
                ' lsLijst stays "", nothing is saved and "" is returned.
                If .ShowDialog() = DialogResult.Cancel Then
                    Return "Cancel"
                Else
                    If .ListBox1.SelectedIndex >= 0 Then
                        lsLijst = GetVeldWaarde(file_Data(.ListBox1.SelectedIndex), 1) 'waarde opzoeken uit lijst geselecteerd
                    End If

                    If .Button4.Checked = True AndAlso lsLijst <> "" Then 'toevoegen aan lokale lijst
                        Try '09-11-2016
                            Dim liFileNr As Integer
                            ' FreeFile gives an unused file number, and Append creates the file if
                            ' it is missing. The line is written as key;code with "?" removed from
                            ' the key, the order in which the local lookup above matches field 1
                            ' and returns field 2. A failed write is ignored and the chosen code
                            ' is still returned.
                            liFileNr = FreeFile()

                            FileOpen(liFileNr, pDirConfigCentral & lsFileExt, OpenMode.Append)
                            PrintLine(liFileNr, pValueToCheck.Replace("?", "") & ";" & lsLijst)
                            FileClose(liFileNr)
                        Catch ex As Exception

                        End Try

                    End If

                    Try
                        pProgressForm.Show()
                        Application.DoEvents()
                    Catch
                    End Try
                    '************************************************************

                End If
            End With
            End Using

        End If

        ' Holds the code chosen in the dialog, or "" when nothing was chosen.
        Return lsLijst

    End Function

    ''' <summary>
    ''' Prepares gsBRABEVIOExport for a register call and returns False when base validation fails.
    ''' lvVoortgang is ByRef, so on failure the caller's reference is cleared.
    ''' </summary>
    Public Function LAVSSetBerichtAlgemeen1(ByRef gsBRABEVIOExport As BRABEVIO_Export,
                                            ByRef lvVoortgang As Voortgang,
                                            lsHeaderVoortgang As String,
                                            gsSoftwareNaam As String,
                                            gsDirConfigCentraal As String,
                                            gsDirConfig As String,
                                            gbOntwikkelomgeving As Boolean,
                                            gsActivation As String,
                                            Optional gsLAVSEndPointProdFromURL As String = "",
                                            Optional gsLAVSEndPointInrFromURL As String = "") As Boolean

        ' Works on the gsBRABEVIOExport argument rather than on Me; LAVSStatusOpvragen passes the
        ' same object for both. A given progress form is titled, cleared, shown and attached
        ' before the settings are copied.
        If Not IsNothing(lvVoortgang) Then
            With lvVoortgang
                .lblVoortganghead.Text = lsHeaderVoortgang
                .lblVoortgang.Text = ""
                .BringToFront()
                .Show()
            End With
            gsBRABEVIOExport.AddVoortgang("", lvVoortgang)
            System.Threading.Thread.Sleep(50)
        End If

        gsBRABEVIOExport.Activation = gsActivation
        gsBRABEVIOExport.SoftwareName = gsSoftwareNaam
        gsBRABEVIOExport.DirConfigCentraal = gsDirConfigCentraal '15-11-2016
        gsBRABEVIOExport.DirConfig = gsDirConfig
        gsBRABEVIOExport.GeenMeldingenTonen = False

        gsBRABEVIOExport.Voortgangscherm = lvVoortgang 'gebruik voortgangscherm zodat deze getoond wordt gedurende diverse acties

        ' Runs only after the directories are set. The URL overrides come after it, which is what
        ' lets caller addresses take precedence over whatever it loads.
        gsBRABEVIOExport.ReadIniLAVS() 'wijziging 27-5-2016 en uitlezen
        ' Addresses handed in by the caller replace those of the configuration.
        If gsLAVSEndPointProdFromURL <> "" Then gsBRABEVIOExport.lsLavsProductieUrl = gsLAVSEndPointProdFromURL
        If gsLAVSEndPointInrFromURL <> "" Then gsBRABEVIOExport.lsLavsTestUrl = gsLAVSEndPointInrFromURL

        ' Or evaluates both sides, and gbOntwikkelomgeving True takes this first branch whatever
        ' lsTypeVerbindingMaken holds. A value that matches none of the three literals, including
        ' "", ends in the final Else.
        If gsBRABEVIOExport.lsTypeVerbindingMaken = "Productie" Or gbOntwikkelomgeving = True Then '2-11-2016
            gsBRABEVIOExport.SelectEndPointAddress = BRABEVIO_Export.UseEndPointAddress.InrichtingViaCertificaat
        Else
            If gsBRABEVIOExport.lsTypeVerbindingMaken = "Inrichting" Then
                gsBRABEVIOExport.SelectEndPointAddress = BRABEVIO_Export.UseEndPointAddress.InrichtingOpen
            Else
                If gsBRABEVIOExport.lsTypeVerbindingMaken = "ProductieVia Certificaat" Then
                    gsBRABEVIOExport.SelectEndPointAddress = BRABEVIO_Export.UseEndPointAddress.ProductieViaOpen
                Else
                    gsBRABEVIOExport.SelectEndPointAddress = BRABEVIO_Export.UseEndPointAddress.ProductieViaCertificaat
                End If
            End If
        End If

        Dim result As StructureRetourResultaatValidatie
        ' Validation runs last, after the endpoint is chosen. On any result other than OK the
        ' progress form is closed and disposed, errors from that are swallowed, and False is
        ' returned.
        result = gsBRABEVIOExport.ValidateBaseInformation

        If result.Resultaat <> EnumResultaatValidatie.OK Then
            If Not IsNothing(lvVoortgang) Then
                Try
                    lvVoortgang.Close()
                    lvVoortgang.Dispose()
                    lvVoortgang = Nothing
                Catch ex As Exception
                End Try
            End If

            Return False

        End If
        Return True

    End Function

    ''' <summary>
    ''' Asks the register for the status of a case and shows it. Returns "OK" when a status was
    ''' read, otherwise ""; the status itself reaches the caller through the message and gs41Records.
    ''' </summary>
    Public Function LAVSStatusOpvragen(lsLAVSZaaknummer As String,
                                      ByRef lsBerichtID As String,
                                      li41Record As Integer,
                                      ByRef gs41Records As String(),
                                      ByRef lvVoortgang As Voortgang,
                                      gsSoftwareNaam As String,
                                      gsDirConfigCentraal As String,
                                      gsDirConfig As String,
                                      gbOntwikkelomgeving As Boolean,
                                      gsActivation As String) As String

        ' A fresh export object is configured through LAVSSetBerichtAlgemeen1 before its case
        ' properties are set; this instance is not used for the call.
        Dim loLAVSExport As New BRABEVIO_Export
        Dim loGeneral As RALVORIA.General.RALVORIA_General_Functions = Nothing
        Dim lbFout As Boolean
        Dim result As StructureRetourResultaat

        ' If creating the helper throws, loGeneral stays Nothing, and the status is then shown but
        ' not written into gs41Records.
        Try
            loGeneral = New RALVORIA.General.RALVORIA_General_Functions("", lbFout)
        Catch ex As Exception
        End Try

        ' LAVSSetBerichtAlgemeen1 returns False only after a failed validation, which has already
        ' closed the progress form.
        If Not loLAVSExport.LAVSSetBerichtAlgemeen1(loLAVSExport, lvVoortgang, "", gsSoftwareNaam, gsDirConfigCentraal, gsDirConfig, gbOntwikkelomgeving, gsActivation) Then
            Return ""
        End If

        loLAVSExport.ZaaknummerOpdracht = lsLAVSZaaknummer
        ' lsBerichtID must hold numeric text: CInt throws on "" or letters, and this line is
        ' outside any Try.
        loLAVSExport.ReferenceIDBericht = CInt(lsBerichtID)
        result = loLAVSExport.StatusOpvraging()

        ' The progress form is closed whatever StatusOpvraging returned, and the caller's
        ' reference is cleared through ByRef.
        If Not IsNothing(lvVoortgang) Then
            Try
                lvVoortgang.Close()
                lvVoortgang.Dispose()
                lvVoortgang = Nothing
            Catch ex As Exception
            End Try
        End If

        If result.Resultaat = EnumResultaatBerichten.OK Then
            ' A result of OK with an empty StatusBericht shows nothing and ends in the "" return
            ' below.
            If result.Resultaat = EnumResultaatBerichten.OK AndAlso result.StatusBericht <> "" Then
                MsgBox("" & "" & result.StatusBericht, vbInformation, gsSoftwareNaam)
                ' Index 0 is never updated, since only li41Record > 0 is written. The status text
                ' goes into field 5 of gs41Records(li41Record) through SetField.
                If li41Record > 0 Then
                    If Not IsNothing(loGeneral) Then
                        loGeneral.SetField(gs41Records(li41Record), 5, result.StatusBericht)
                    End If
                End If
                Return "OK"
            End If
        End If

        Return ""

    End Function

End Class

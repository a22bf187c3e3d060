' Turns a fault text returned by the LAVS web service proxy into a structured result: a result
' code, an optional detail string and a user-facing message built from KvkUtility string-table
' entries and class constants. SetExternFault first resets the return structure from the caller's
' result, then checks for a certificate fault, and finally tests the message against a chain of
' known fault patterns in which the first match wins. It reads class-level state: lsDatadumpfile
' turns step logging on, geentoonmelding suppresses the popup, lsSoftwareName is the popup title,
' msMutationFileName names the file in one message, and _oControlerForm is disabled while the
' popup is open.
#Region "Imports"

Imports BRABEVIO.BRABEVIO_Export.EnumSectorCode
Imports System.ServiceModel
Imports System.Security.Cryptography.X509Certificates
Imports RIVM.OR.SISA.WebservicesProxy
Imports RIVM.OR.SISA.Webservice.Publicatie.DD
Imports System.Text
Imports System.Xml.Serialization
Imports BRABEVIO.Dynamic_Language

#End Region

Partial Public Class BRABEVIO_Export

#Region "Declarations"

    Private msApplicationTitle As String 'Titel van de applicatie waaronder  -meldingen worden gedaan aan de gebruiker
    Private msDebugFile As String
    ''' <summary>
    ''' File name inserted in brackets into the message for the "contact person does not exist"
    ''' fault.
    ''' </summary>
    Private msMutationFileName As String
    Private mbDebug As Boolean
    ''' <summary>
    ''' Late-bound form or controller; SetExternFault calls its disable and enable methods by name
    ''' and ignores any exception they raise, so any object exposing those methods can be used.
    ''' </summary>
    Private _oControlerForm As Object

#End Region

#Region "Fouten"

    ''' <summary>
    ''' Returns a copy of oResultaat whose Resultaat, BerichtInfo and Bericht are overwritten from
    ''' sBoodschap. sParam is used only by the two unknown-address branches. When no branch matches
    ''' and sBoodschap is empty, the result stays OK with empty texts, and no popup is shown.
    ''' </summary>
    Private Function SetExternFault(ByVal sBoodschap As String, ByVal oResultaat As StructureRetourResultaat, Optional ByVal sParam As String = "") As StructureRetourResultaat

        Dim oProxyResultaat As EnumResultaatBerichten = EnumResultaatBerichten.OK
        Dim sBoodschapInfo As String = ""
        Dim sBerichtAanGebruiker As String = ""

        Dim oReturnResultaat As StructureRetourResultaat

        ' Every logging step is skipped when no dump file name is set.
        If lsDatadumpfile <> "" Then
            LogToevoegen("Uitvoeren Functie SetExternFault", lsDatadumpfile)
        End If

        ' Must run before any field is assigned, because the three fields are written into
        ' oReturnResultaat at the end.
        ResetReturnResult(oReturnResultaat, oResultaat)

        'Vertaling bericht in RALVORIA LAVS fout
        If GetCertificaatFout() = EnumResultaat.FoutiefeCertificaten.ToString() Then
            If lsDatadumpfile <> "" Then
                LogToevoegen("Interpretatie LAVS Bericht: " & EnumResultaat.FoutiefeCertificaten.ToString, lsDatadumpfile)
            End If
            oProxyResultaat = EnumResultaatBerichten.CertificaatOnjuist
            sBoodschapInfo = ""
            sBerichtAanGebruiker = KvkUtility.GetString(10)
            ' Clearing the message here stops the final catch-all branch, which needs a non-empty
            ' text, from replacing the certificate message.
            sBoodschap = ""

        End If

        'Bericht vertalen naar gebruiker uitleg obv proxyresultaat
        If lsDatadumpfile <> "" Then
            LogToevoegen("Vertaling LAVS bericht in gebruiker 2: " & sBoodschap, lsDatadumpfile)
        End If

        ' The branches compare lower-cased text, so matching ignores case. Most branches test a
        ' prefix, one tests that two substrings occur anywhere, and three need an exact match.
        ' Their order decides which code wins when a text fits more than one pattern.
        If sBoodschap.ToLower.StartsWith(BRABEVIO_Export.ConstFoutOnbekendeActieStatus.ToLower) = True Then

            oProxyResultaat = EnumResultaatBerichten.OngeldigeActieStatusAlBekend
            ' The detail is whatever follows the prefix, trimmed. Two specific action names get a
            ' fixed message, and any other name is quoted between angle brackets inside the
            ' generic text.
            sBoodschapInfo = sBoodschap.Substring(BRABEVIO_Export.ConstFoutOnbekendeActieStatus.Length).Trim
            If sBoodschapInfo.ToUpper = "VERSTUREN DCS-VRAAG TYPE 2B" Or sBoodschapInfo.ToUpper = "VERSTUREN EINDMELDING PDF" Then
                sBerichtAanGebruiker = KvkUtility.GetString(63)
            Else
                sBerichtAanGebruiker = KvkUtility.GetString(51) & _
                                            BRABEVIO_Export.ConstFoutOnbekendeActieStatus & " <" & _
                                            sBoodschapInfo & ">" & _
                                            KvkUtility.GetString(52)
            End If


        ElseIf sBoodschap.ToLower.IndexOf(BRABEVIO_Export.ConstFoutResultCannotFindException.ToLower) > -1 And sBoodschap.ToLower.IndexOf(BRABEVIO_Export.ConstFoutDFRIsNull.ToLower) > -1 Then

            oProxyResultaat = EnumResultaatBerichten.CannotFindCertificate
            sBoodschapInfo = ""
            sBerichtAanGebruiker = KvkUtility.GetString(129) & BRABEVIO_Export.ConstFoutServerCertificaatOnbekend
            ' The text is built in four similar parts. Each part removes its label, followed by a
            ' space and an opening quote, from the raw message and takes the part returned by
            ' KvkUtility.GetTekstDeel, using index 2, 3, 4 and 5 in turn.
            sBerichtAanGebruiker = sBerichtAanGebruiker & _
                                   KvkUtility.GetString(130) & _
                                   BRABEVIO_Export.ConstFoutServerCertificaatOnbekendDeel1 & _
                                   KvkUtility.GetTekstDeel(sBoodschap.Replace(BRABEVIO_Export.ConstFoutServerCertificaatOnbekendDeel1De & " """, ""), 2) & _
                                   BRABEVIO_Export.ConstFoutServerCertificaatOnbekendDeel1eind
            sBerichtAanGebruiker = sBerichtAanGebruiker & _
                                   KvkUtility.GetString(131) & _
                                   BRABEVIO_Export.ConstFoutServerCertificaatOnbekendDeel2 & _
                                   KvkUtility.GetTekstDeel(sBoodschap.Replace(BRABEVIO_Export.ConstFoutServerCertificaatOnbekendDeel2De & " """, ""), 3) & _
                                   BRABEVIO_Export.ConstFoutServerCertificaatOnbekendDeel2eind
            sBerichtAanGebruiker = sBerichtAanGebruiker & _
                                   KvkUtility.GetString(132) & _
                                   BRABEVIO_Export.ConstFoutServerCertificaatOnbekendDeel3 & _
                                   KvkUtility.GetTekstDeel(sBoodschap.Replace(BRABEVIO_Export.ConstFoutServerCertificaatOnbekendDeel3De & " """, ""), 4) & _
                                   BRABEVIO_Export.ConstFoutServerCertificaatOnbekendDeel3eind
            sBerichtAanGebruiker = sBerichtAanGebruiker & _
                                   KvkUtility.GetString(133) & _
                                   BRABEVIO_Export.ConstFoutServerCertificaatOnbekendDeel4 & _
                                   KvkUtility.GetTekstDeel(sBoodschap.Replace(BRABEVIO_Export.ConstFoutServerCertificaatOnbekendDeel4De & " """, ""), 5) & _
                                   BRABEVIO_Export.ConstFoutServerCertificaatOnbekendDeel4eind
            sBerichtAanGebruiker = sBerichtAanGebruiker & KvkUtility.GetString(134)

        ElseIf sBoodschap.ToLower.StartsWith(BRABEVIO_Export.ConstFoutOngeldigOpdrachttype.ToLower) = True Then

            oProxyResultaat = EnumResultaatBerichten.OngeldigOpdrachttype
            sBoodschapInfo = ""
            sBerichtAanGebruiker = KvkUtility.GetString(127)


        ElseIf sBoodschap.ToLower.StartsWith(BRABEVIO_Export.ConstFoutGeenOpdrachtGevondenMetZaakId.ToLower) = True Then

            oProxyResultaat = EnumResultaatBerichten.GeenOpdrachtGevondenMetZaakId
            sBoodschapInfo = ""
            sBerichtAanGebruiker = KvkUtility.GetString(53) & _
                                        BRABEVIO_Export.ConstFoutGeenOpdrachtGevondenMetZaakId2 & _
                                        KvkUtility.GetString(52)

        ElseIf sBoodschap.ToLower.StartsWith(BRABEVIO_Export.ConstFoutGeenZaakIdOpgegeven.ToLower) = True Then

            oProxyResultaat = EnumResultaatBerichten.GeenZaakIdOpgegeven
            sBoodschapInfo = ""
            sBerichtAanGebruiker = KvkUtility.GetString(54)

        ElseIf sBoodschap.ToLower.StartsWith(BRABEVIO_Export.ConstFoutBewerken.ToLower) = True Then

            oProxyResultaat = EnumResultaatBerichten.VerplichtGegevenOntbreekt
            ' The detail is cut at the length of ConstFoutBewerkenDeel1, not at the length of the
            ' prefix tested above. It is then rewritten with the two replacements, has one
            ' trailing character removed when it ends with ConstFoutBewerkenDeel3, and is
            ' lower-cased before being appended to the message.
            sBoodschapInfo = sBoodschap.Substring(BRABEVIO_Export.ConstFoutBewerkenDeel1.Length).Trim

            sBoodschapInfo = sBoodschapInfo.Replace(BRABEVIO_Export.ConstFoutBewerkenDeel2, BRABEVIO_Export.ConstFoutBewerkenDeel2Lav)

            If sBoodschapInfo.EndsWith(BRABEVIO_Export.ConstFoutBewerkenDeel3) Then
                sBoodschapInfo = sBoodschapInfo.Substring(0, sBoodschapInfo.Length - 1)
            End If

            sBoodschapInfo = sBoodschapInfo.Replace(BRABEVIO_Export.ConstFoutBewerkenDeel4, BRABEVIO_Export.ConstFoutBewerkenDeel4Lav)
            sBoodschapInfo = sBoodschapInfo.ToLower

            sBerichtAanGebruiker = KvkUtility.GetString(55) & _
                                        BRABEVIO_Export.ConstFoutBewerkenDeel5 & _
                                        KvkUtility.GetString(56) & _
                                        BRABEVIO_Export.ConstFoutBewerkenDeel5Map & _
                                        sBoodschapInfo

        ElseIf sBoodschap.ToLower.StartsWith(BRABEVIO_Export.ConstFoutOngeldigOIN.ToLower) = True Then

            oProxyResultaat = EnumResultaatBerichten.InvalidOIN
            sBoodschapInfo = ""
            sBerichtAanGebruiker = KvkUtility.GetString(57) & BRABEVIO_Export.ConstFoutOngeldigOINDeel & KvkUtility.GetString(1)

        ElseIf sBoodschap.ToLower.StartsWith(BRABEVIO_Export.ConstFoutOrganisatieGeenGeldigeInventariseerder.ToLower) = True Then

            oProxyResultaat = EnumResultaatBerichten.OrganisatieGeenGeldigeInventariseerder
            sBoodschapInfo = ""
            sBerichtAanGebruiker = KvkUtility.GetString(58) & _
                                        BRABEVIO_Export.ConstFoutOrganisatieGeenGeldigeInventariseerderDeel & _
                                        KvkUtility.GetString(61)

        ElseIf sBoodschap.ToLower.StartsWith(BRABEVIO_Export.ConstFoutNogNietToegewezen.ToLower) = True Then

            oProxyResultaat = EnumResultaatBerichten.OpdrachtNietToegewezenAanUwOrganisatie
            sBoodschapInfo = ""
            sBerichtAanGebruiker = KvkUtility.GetString(62)

        ElseIf sBoodschap.ToLower = BRABEVIO_Export.ConstFoutNietUitgevoerdMaarVerwerktDoorLavs.ToLower Then

            oProxyResultaat = EnumResultaatBerichten.OKMaarStatusNietSuccesvolVerwerktDoorLAVS
            sBoodschapInfo = ""
            sBerichtAanGebruiker = KvkUtility.GetString(64)

        ElseIf sBoodschap.ToLower = BRABEVIO_Export.ConstFoutNietUitgevoerdMaarNogNietVerwerktDoorLavs.ToLower Then

            ' No user message is set here, so this result reaches the caller without a popup.
            oProxyResultaat = EnumResultaatBerichten.OKMaarStatusNogOpVerwerkenOfOntvangen
            sBoodschapInfo = ""


        ElseIf sBoodschap.ToLower = BRABEVIO_Export.ConstFoutGeenLavsOpdrachtId.ToLower Then

            oProxyResultaat = EnumResultaatBerichten.OKMaarGeenReferenceIDOntvangen
            sBoodschapInfo = ""
            sBerichtAanGebruiker = KvkUtility.GetString(65)


        ElseIf sBoodschap.ToLower.StartsWith(BRABEVIO_Export.ConstFoutOpgegevenContactpersoonBestaatNiet.ToLower) = True Then

            oProxyResultaat = EnumResultaatBerichten.OpgegevenContactpersoonBestaatNiet
            sBoodschapInfo = ""
            sBerichtAanGebruiker = KvkUtility.GetString(66) & "(" & msMutationFileName & ")" & KvkUtility.GetString(67)

        ElseIf sBoodschap.ToLower.StartsWith(BRABEVIO_Export.ConstFoutOngeldigeWaardeVoorLaboratorium.ToLower) = True Then

            oProxyResultaat = EnumResultaatBerichten.OngeldigeWaardeVoorLaboratorium
            sBoodschapInfo = ""
            sBerichtAanGebruiker = KvkUtility.GetString(125)

        ElseIf sBoodschap.ToLower.StartsWith(BRABEVIO_Export.ConstFoutMaarSuccesvolVerstuurd.ToLower) = True Then

            ' This case reports an earlier message that was already sent. The user text stays
            ' empty, so no popup is shown, and the extracted ID is returned in BerichtInfo.
            oProxyResultaat = EnumResultaatBerichten.ErBestaatAlEenActieveMelding
            Dim sID As String = ""
            Try
                If sBoodschap.LastIndexOf(BRABEVIO_Export.ConstFoutMaarSuccesvolVerstuurd0) > -1 Then
                    ' Takes the trimmed text after the last occurrence of
                    ' ConstFoutMaarSuccesvolVerstuurd1. If that marker is absent, LastIndexOf
                    ' returns -1 and the cut starts at the marker's length minus one.
                    sID = sBoodschap.Substring(sBoodschap.LastIndexOf(BRABEVIO_Export.ConstFoutMaarSuccesvolVerstuurd1) + BRABEVIO_Export.ConstFoutMaarSuccesvolVerstuurd1.Length).Trim

                    Dim sTmp As String
                    Dim sCurrentChar As String
                    Dim iCounter As Integer = -1
                    sTmp = ""
                    ' Collects the leading digits. For "12345 abc" it stops at the space after
                    ' five digits and gives "12345". For "987" it stops at the end of the text
                    ' through the length check and gives "987".
                    Do
                        iCounter = iCounter + 1
                        sCurrentChar = sID.Substring(iCounter, 1)
                        If IsNumeric(sCurrentChar) Then
                            sTmp = sTmp & sCurrentChar
                        Else
                            Exit Do
                        End If
                        If iCounter + 1 >= sID.Length Then
                            Exit Do
                        End If
                    Loop
                    sID = sTmp

                    If sID <> "" Then
                        sID = BRABEVIO_Export.ConstFoutMaarSuccesvolVerstuurd2 & sID
                    End If
                End If
            Catch ex As Exception

            End Try

            sBoodschapInfo = sID
            sBerichtAanGebruiker = ""

        ElseIf sBoodschap.ToLower.StartsWith(BRABEVIO_Export.ConstFoutOnbekendAdresInOpdracht.ToLower) = True Then

            oProxyResultaat = EnumResultaatBerichten.OnbekendAdresInOpdracht
            sBoodschapInfo = ""

            Dim sFoutOnbekendAdresInOpdracht As String = sBoodschap
            ' sParam is placed between the two fixed parts. The mutation variant below returns the
            ' same result code with a different text.
            sBerichtAanGebruiker = BRABEVIO_Export.ConstFoutOnbekendAdresInOpdracht1 & sParam & BRABEVIO_Export.ConstFoutOnbekendAdresInOpdracht2

        ElseIf sBoodschap.ToLower.StartsWith(BRABEVIO_Export.ConstFoutOnbekendAdresInMutatie.ToLower) = True Then

            oProxyResultaat = EnumResultaatBerichten.OnbekendAdresInOpdracht
            sBoodschapInfo = ""
            Dim sFoutOnbekendAdresInOpdracht As String = sBoodschap
            sBerichtAanGebruiker = BRABEVIO_Export.ConstFoutOnbekendAdresInMutatie1 & sParam & BRABEVIO_Export.ConstFoutOnbekendAdresInMutatie2

        ElseIf sBoodschap <> "" Then

            oProxyResultaat = EnumResultaatBerichten.OnbekendeFout
            sBoodschapInfo = ""
            ' Catch-all for any non-empty text that matched no pattern; the raw fault text is
            ' appended unchanged.
            sBerichtAanGebruiker = KvkUtility.GetString(59) & BRABEVIO_Export.ConstFoutOnbekendeFout & KvkUtility.GetString(60) & BRABEVIO_Export.ConstFoutOnbekendeFoutDeel & sBoodschap

        End If

        If lsDatadumpfile <> "" Then
            LogToevoegen("Interpretatie LAVS Bericht, bericht is: " & oProxyResultaat.ToString, lsDatadumpfile)
        End If
        If lsDatadumpfile <> "" Then
            LogToevoegen("Interpretatie LAVS Bericht, bericht-info is: " & sBoodschapInfo, lsDatadumpfile)
        End If
        If lsDatadumpfile <> "" Then
            LogToevoegen("Gebruikersbericht: " & sBerichtAanGebruiker, lsDatadumpfile)
        End If
        oReturnResultaat.Resultaat = oProxyResultaat
        oReturnResultaat.BerichtInfo = sBoodschapInfo
        oReturnResultaat.Bericht = sBerichtAanGebruiker

        ' The popup appears only when messages are not suppressed, the result is not OK and there
        ' is text to show. Results such as the already-sent case return an empty text on purpose,
        ' so they reach the caller silently.
        If geentoonmelding = False And _
            oProxyResultaat <> EnumResultaatBerichten.OK And _
            sBerichtAanGebruiker <> "" Then
            ' Disabling the form keeps the user from using it while the modal box is open. The Try
            ' blocks let a missing or failing disable or enable method pass without stopping the
            ' fault handling.
            If Not IsNothing(_oControlerForm) Then
                Try
                    'form disable
                    Call _oControlerForm.disable()
                Catch ex As Exception

                End Try
            End If

            MsgBox(sBerichtAanGebruiker, MsgBoxStyle.Information, lsSoftwareName)

            If Not IsNothing(_oControlerForm) Then
                Try
                    'form enable
                    Call _oControlerForm.enable()
                    ' Processes pending window messages so that the re-enabled form repaints
                    ' before control goes back to the caller.
                    Application.DoEvents()
                Catch ex As Exception

                End Try
            End If

        End If

        If lsDatadumpfile <> "" Then
            LogToevoegen("Einde Functie SetExternFault", lsDatadumpfile)
        End If


        Return oReturnResultaat

    End Function

#End Region

End Class

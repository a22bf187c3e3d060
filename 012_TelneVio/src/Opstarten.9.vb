' Loads the program's reference lists from configuration files into global arrays, and holds
' smaller startup helpers: TCP settings, the touch keyboard, photo import, camera detection, a
' date stamp and text decryption. ReadLijsten fills each list in turn: main group aspects,
' inspectors, desk-research item types, standard sources and default names for new sources. Each
' list starts with only slot 0 and grows by one per accepted entry, so filled entries run from
' index 1 to the matching count global. Standard sources from RALVORIA files are passed through
' OntsleutelTekst after InitialiseerKeyEnIV. SaveTCPConfig writes the same ten-line layout that
' ReadTCPConfig reads back.
Partial Module Opstarten

    Public Sub ReadLijsten()
        ToDump("Start ReadLijsten")
        'read hoofdgroepaspecten
        giNrHoofdgroepAspecten = 0
        ' Both arrays are reset to just slot 0, so aspect entries start at index 1 and anything
        ' from an earlier call is dropped.
        ReDim gsHoofdgroepAspectenMODE(giNrHoofdgroepAspecten)
        ReDim gsHoofdgroepAspecten(giNrHoofdgroepAspecten)
        ' In OPTIONEEL mode, slots 1 and 2 get a "Geen" choice with modes "1" and "2". Entries
        ' from HOOFDGR.DAT are then appended from index 3.
        If gsHoofdgroepAspectVerplicht = "OPTIONEEL" Then
            giNrHoofdgroepAspecten = 2
            ReDim Preserve gsHoofdgroepAspectenMODE(giNrHoofdgroepAspecten)
            ReDim Preserve gsHoofdgroepAspecten(giNrHoofdgroepAspecten)
            gsHoofdgroepAspectenMODE(1) = "1"
            gsHoofdgroepAspecten(1) = "Geen"
            gsHoofdgroepAspectenMODE(2) = "2"
            gsHoofdgroepAspecten(2) = "Geen"
        End If
        Dim liInd As Integer = 0
        Dim lifile As Integer
        lifile = FreeFile()
        ' If the file cannot be opened, Geen_Bestand sets liInd to 1 and resumes at the next
        ' statement. The liInd check below then skips parsing, and the arrays keep only what was
        ' set above.
        On Error GoTo Geen_Bestand
        Dim lStream As System.IO.FileStream
        lStream = New System.IO.FileStream(CheckCfgMap("HOOFDGR.DAT"), System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
        Dim lSR As System.IO.StreamReader
        lSR = New System.IO.StreamReader(lStream, System.Text.Encoding.Default)
        Dim lLines() As String
        Dim lLine As String
        ' Lines are split on CRLF only. A file with bare LF line ends comes through as one long
        ' line.
        lLines = Split(lSR.ReadToEnd(), vbCrLf)
        lSR.Close()
        lStream.Close()
        On Error GoTo 0
        If liInd = 0 Then
            If lLines.Length > 0 Then
                ' The file holds pairs: a mode line followed by its text line. For example,
                ' "A","Aspect A","B","Aspect B" gives entries (A, Aspect A) and (B, Aspect B). The
                ' loop runs up to Length, so reading i+1 past the end raises an error that Resume
                ' Next swallows. That leaves lLine empty and the pair is skipped, as is any pair
                ' whose text line is blank.
                For i As Integer = 0 To lLines.Length Step 2
                    lLine = ""
                    On Error Resume Next
                    lLine = lLines(i + 1)
                    On Error GoTo 0
                    If lLine <> "" Then
                        giNrHoofdgroepAspecten = giNrHoofdgroepAspecten + 1
                        ReDim Preserve gsHoofdgroepAspectenMODE(giNrHoofdgroepAspecten)
                        ReDim Preserve gsHoofdgroepAspecten(giNrHoofdgroepAspecten)
                        gsHoofdgroepAspectenMODE(giNrHoofdgroepAspecten) = lLines(i)
                        gsHoofdgroepAspecten(giNrHoofdgroepAspecten) = lLine
                    End If

                Next
            End If
        End If
        ToDump("ReadLijsten A")
        'read inspecteurs
        giNrInspecteurs = 0
        ' Inspectors are kept in four parallel arrays with the same index, filled from fields 1 to
        ' 4 of each non-blank line.
        ReDim gsInspecteurs(giNrInspecteurs)
        ReDim gsInspecteursNummer(giNrInspecteurs)
        ReDim gsInspecteursEmail(giNrInspecteurs)
        ReDim gsInspecteursUitDienst(giNrInspecteurs)
        liInd = 0
        lifile = FreeFile()
        On Error GoTo Geen_Bestand
        lStream = New System.IO.FileStream(CheckCfgMap("INSPECTEURS.DAT"), System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
        lSR = New System.IO.StreamReader(lStream, System.Text.Encoding.Default)
        lLines = Split(lSR.ReadToEnd(), vbCrLf)
        lSR.Close()
        lStream.Close()
        On Error GoTo 0
        If liInd = 0 Then
            If lLines.Length > 0 Then
                For i As Integer = 0 To lLines.Length - 1
                    If Trim(lLines(i) & "") <> "" Then
                        giNrInspecteurs = giNrInspecteurs + 1
                        ReDim Preserve gsInspecteurs(giNrInspecteurs)
                        ReDim Preserve gsInspecteursNummer(giNrInspecteurs)
                        ReDim Preserve gsInspecteursEmail(giNrInspecteurs)
                        ReDim Preserve gsInspecteursUitDienst(giNrInspecteurs)
                        gsInspecteurs(giNrInspecteurs) = GetField(lLines(i), 1)
                        gsInspecteursNummer(giNrInspecteurs) = GetField(lLines(i), 2)
                        gsInspecteursEmail(giNrInspecteurs) = GetField(lLines(i), 3)
                        gsInspecteursUitDienst(giNrInspecteurs) = GetField(lLines(i), 4)
                    End If
                Next
            End If
        End If

        'read Deskresearchitems
        liNrTypeDeskresearchItems = 0
        ReDim lsTypeDeskresearchItems(liNrTypeDeskresearchItems)
        ' When neither the local nor the central ini exists, the 15 built-in types are written to
        ' the central ini. The block below then loads them back from that file. Items 7 and 8
        ' share type code 5.
        If System.IO.File.Exists(gsDirConfig & "DeskresearchItemsType.ini") = False And System.IO.File.Exists(gsDirConfigCentraal & "DeskresearchItemsType.ini") = False Then
            liNrTypeDeskresearchItems = 15
            ReDim lsTypeDeskresearchItems(liNrTypeDeskresearchItems)
            lsTypeDeskresearchItems(1).Omschrijving = "Overig"
            lsTypeDeskresearchItems(1).Type = "0|Overig"
            lsTypeDeskresearchItems(2).Omschrijving = "Informatie opdrachtgever"
            lsTypeDeskresearchItems(2).Type = "12|Informatie opdrachtgever"
            lsTypeDeskresearchItems(3).Omschrijving = "Interview bewoners"
            lsTypeDeskresearchItems(3).Type = "1|Interview bewoners"
            lsTypeDeskresearchItems(4).Omschrijving = "Interview gebruikers van het gebouw"
            lsTypeDeskresearchItems(4).Type = "2|Interview gebruikers"
            lsTypeDeskresearchItems(5).Omschrijving = "Interview aannemers"
            lsTypeDeskresearchItems(5).Type = "3|Interview aannemers"
            lsTypeDeskresearchItems(6).Omschrijving = "Interview technische dienst van het gebouw"
            lsTypeDeskresearchItems(6).Type = "4|Interview technische dienst"
            lsTypeDeskresearchItems(7).Omschrijving = "Interview overige"
            lsTypeDeskresearchItems(7).Type = "5|Interview overige"
            lsTypeDeskresearchItems(8).Omschrijving = "Interview"
            lsTypeDeskresearchItems(8).Type = "5|Interview overige"
            lsTypeDeskresearchItems(9).Omschrijving = "Situatieschets"
            lsTypeDeskresearchItems(9).Type = "6|Situatieschets"
            lsTypeDeskresearchItems(10).Omschrijving = "Kadastrale tekening"
            lsTypeDeskresearchItems(10).Type = "7|Kadastrale tekening"
            lsTypeDeskresearchItems(11).Omschrijving = "Rapportages"
            lsTypeDeskresearchItems(11).Type = "8|Rapportages"
            lsTypeDeskresearchItems(12).Omschrijving = "Foto's"
            lsTypeDeskresearchItems(12).Type = "9|Foto's"
            lsTypeDeskresearchItems(13).Omschrijving = "Bestekken"
            lsTypeDeskresearchItems(13).Type = "13|Bestekken"
            lsTypeDeskresearchItems(14).Omschrijving = "Documenten"
            lsTypeDeskresearchItems(14).Type = "10|Documenten"
            lsTypeDeskresearchItems(15).Omschrijving = "Documenten SMA-rt"
            lsTypeDeskresearchItems(15).Type = "11|Documenten SMA-rt"
            Dim lIni = New iniFile(gsDirConfigCentraal & "DeskresearchItemsType.ini")
            For i As Integer = 1 To 15
                lIni.WriteString("Item" & i.ToString(), "Omschrijving", lsTypeDeskresearchItems(i).Omschrijving)
                lIni.WriteString("Item" & i.ToString(), "Type", lsTypeDeskresearchItems(i).Type)
            Next
        End If
        ' The count is reset inside this block, so items read here replace whatever the array
        ' already holds.
        If System.IO.File.Exists(gsDirConfig & "DeskresearchItemsType.ini") Or System.IO.File.Exists(gsDirConfigCentraal & "DeskresearchItemsType.ini") Then
            Dim lIni As iniFile
            ' The central ini takes precedence over the local one when both exist.
            If System.IO.File.Exists(gsDirConfigCentraal & "DeskresearchItemsType.ini") = True Then
                lIni = New iniFile(gsDirConfigCentraal & "DeskresearchItemsType.ini")
            Else
                lIni = New iniFile(gsDirConfig & "DeskresearchItemsType.ini")
            End If
            liNrTypeDeskresearchItems = 0
            ReDim lsTypeDeskresearchItems(liNrTypeDeskresearchItems)
            Dim liTeller As Integer = 0
            ' Items are read as Item1, Item2 and so on until an empty Omschrijving is found. A gap
            ' in the numbering therefore ends the list, and later items are ignored.
            Do
                liTeller = liTeller + 1
                Dim lsResult As String = lIni.GetAppSetting("Item" & liTeller.ToString(), "Omschrijving", "")
                If lsResult = "" Then Exit Do
                liNrTypeDeskresearchItems = liNrTypeDeskresearchItems + 1
                ReDim Preserve lsTypeDeskresearchItems(liNrTypeDeskresearchItems)
                lsTypeDeskresearchItems(liNrTypeDeskresearchItems).Omschrijving = lsResult
                lsResult = lIni.GetAppSetting("Item" & liTeller.ToString(), "Type", "")
                ' Only the code before "|" is kept as Type. For example, "12|Informatie
                ' opdrachtgever" is stored as "12".
                If lsResult.IndexOf("|") > -1 Then lsResult = lsResult.Substring(0, lsResult.IndexOf("|"))
                lsTypeDeskresearchItems(liNrTypeDeskresearchItems).Type = lsResult
            Loop
        End If
        'read standaardbronnen
        giNrStandaardbronnen = 0
        ReDim gsStandaardbronnen(giNrStandaardbronnen)
        ' The ListBox is never shown. With Sorted set, it acts as a container that keeps the
        ' collected source lines in alphabetical order, so the final array is ordered by the full
        ' line text with its category first.
        Dim lListbox As New ListBox
        lListbox.Sorted = True
        lListbox.Items.Clear()
        ToDump("ReadLijsten B")
        If gsStandaardBronnenModus = "1" Then
            ' GetDirectoryName on a path with a trailing separator returns the folder itself. For
            ' example, "C:\cfg\" gives "C:\cfg", so the files are searched in the central config
            ' folder.
            Dim lPath As String = System.IO.Path.GetDirectoryName(gsDirConfigCentraal)
            Dim dirInfo As New System.IO.DirectoryInfo(lPath)
            Dim fileInfo() As System.IO.FileInfo = dirInfo.GetFiles("StandaardbronnenRALVORIA*.DAT", System.IO.SearchOption.TopDirectoryOnly)
            If fileInfo.Length > 0 Then
                For liTeller As Integer = 1 To fileInfo.Length
                    Dim lsFile As String = fileInfo(liTeller - 1).FullName
                    lLines = Nothing
                    On Error Resume Next
                    ' A read failure is swallowed by Resume Next and leaves lLines as Nothing, so
                    ' the check below skips that file.
                    lStream = New System.IO.FileStream(lsFile, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
                    lSR = New System.IO.StreamReader(lStream, System.Text.Encoding.Default)
                    lLines = Split(lSR.ReadToEnd(), vbCrLf)
                    lSR.Close()
                    lStream.Close()
                    On Error GoTo 0
                    If lLines IsNot Nothing AndAlso lLines.Length > 0 Then
                        ' The key and IV are set up before each RALVORIA file is decrypted line by
                        ' line.
                        InitialiseerKeyEnIV("ENCRYPTION_KEY_PLACEHOLDER")
                        For iTel As Integer = 0 To lLines.Length - 1
                            lLines(iTel) = lLines(iTel).ToString().Trim()
                            ' Each line is trimmed, then decrypted. A line that is not valid
                            ' Base64 comes back as "ERROR" and is excluded by the next test.
                            lLines(iTel) = Trim(OntsleutelTekst(lLines(iTel)))
                            If lLines(iTel).ToString.Trim <> "" AndAlso lLines(iTel) <> "ERROR" Then
                                lLine = ""
                                On Error Resume Next
                                ' lLine is the text after the second "|". For example, "A|B|C"
                                ' yields "C", while "A|B|" yields "" and is not added. With fewer
                                ' bars, IndexOf returns -1 and Substring(0) keeps the remainder.
                                lLine = lLines(iTel).Substring(lLines(iTel).IndexOf("|") + 1)
                                lLine = lLine.Substring(lLine.IndexOf("|") + 1)
                                On Error GoTo 0
                                If lLine <> "" Then
                                    ' "|RALVORIA" is appended as a final field so the origin can later
                                    ' be read from after the last "|".
                                    lListbox.Items.Add(lLines(iTel) & "|" & "RALVORIA")
                                End If
                            End If
                        Next
                    End If
                Next
            End If
            lPath = System.IO.Path.GetDirectoryName(gsDirConfigCentraal)
            dirInfo = New System.IO.DirectoryInfo(lPath)
            ' This pattern also matches the RALVORIA files and the category files. The empty branches
            ' below skip those.
            fileInfo = dirInfo.GetFiles("Standaardbronnen*.DAT", System.IO.SearchOption.TopDirectoryOnly)
            If fileInfo.Length > 0 Then
                For liTeller As Integer = 1 To fileInfo.Length
                    lLine = fileInfo(liTeller - 1).Name
                    If lLine.ToLower.StartsWith("StandaardbronnenRALVORIA".ToLower) = True Then
                    ElseIf lLine.ToLower.StartsWith("StandaardBronnenCategorieenRALVORIA".ToLower) = True Then
                    ElseIf lLine.ToLower.StartsWith("StandaardBronnenCategorienRALVORIA".ToLower) = True Then
                    ElseIf lLine.ToLower.StartsWith("StandaardBronnenCategorien_".ToLower) = True Then
                    ElseIf lLine.ToLower.StartsWith("StandaardBronnenCategorieen_".ToLower) = True Then
                    Else
                        Dim lsUserStandaardbronnenFile As String = fileInfo(liTeller - 1).Name
                        lLines = Nothing
                        On Error Resume Next
                        lStream = New System.IO.FileStream(fileInfo(liTeller - 1).FullName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
                        lSR = New System.IO.StreamReader(lStream, System.Text.Encoding.Default)
                        lLines = Split(lSR.ReadToEnd(), vbCrLf)
                        lSR.Close()
                        lStream.Close()
                        On Error GoTo 0
                        If lLines IsNot Nothing AndAlso lLines.Length > 0 Then
                            If lLines(0) <> "" Then
                                ' A file whose first line is empty or has no "|" is skipped
                                ' entirely.
                                If lLines(0).LastIndexOf("|") > -1 Then 'dus een ralvoria-standaardbronnenfile

                                    For iTel As Integer = 0 To lLines.Length - 1
                                        lLines(iTel) = lLines(iTel).ToString().Trim()
                                        If lLines(iTel) <> "" Then
                                            lLine = ""
                                            On Error Resume Next
                                            lLine = lLines(iTel).Substring(lLines(iTel).IndexOf("|") + 1)
                                            lLine = lLine.Substring(lLine.IndexOf("|") + 1)
                                            On Error GoTo 0
                                            If lLine <> "" Then
                                                ' For these files the origin tag is the file's own
                                                ' name, not "RALVORIA".
                                                lListbox.Items.Add(lLines(iTel) & "|" & lsUserStandaardbronnenFile)
                                            End If
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If
                Next
            End If
        End If
        ToDump("ReadLijsten C")
        lListbox.Sorted = True
        lListbox.Refresh()
        If lListbox.Items.Count > 0 Then
            For iTel As Integer = 1 To lListbox.Items.Count
                ' The slot is added before the check below, so a line that fails the check still
                ' takes an index with empty fields.
                giNrStandaardbronnen = giNrStandaardbronnen + 1
                ReDim Preserve gsStandaardbronnen(giNrStandaardbronnen)
                Dim lsAchterGrond As String = lListbox.Items(iTel - 1).ToString()
                lLine = ""
                On Error Resume Next
                lLine = lsAchterGrond.Substring(lsAchterGrond.IndexOf("|") + 1)
                lLine = lLine.Substring(lLine.IndexOf("|") + 1)
                On Error GoTo 0
                If lLine <> "" Then
                    gsStandaardbronnen(giNrStandaardbronnen).Categorie = GetField(lsAchterGrond, 1)
                    gsStandaardbronnen(giNrStandaardbronnen).Omschrijving = GetField(lsAchterGrond, 2)
                    ' Data is everything after the second bar, including the appended origin tag,
                    ' and Herkomst is the text after the last bar. For example,
                    ' "Cat|Oms|x|RALVORIA" gives Categorie "Cat", Data "x|RALVORIA" and Herkomst
                    ' "RALVORIA".
                    gsStandaardbronnen(giNrStandaardbronnen).Data = lLine
                    gsStandaardbronnen(giNrStandaardbronnen).Herkomst = lsAchterGrond.Substring(lsAchterGrond.LastIndexOf("|") + 1)
                End If
            Next
        End If
        giNrStandaardNamenNieuweBronnen = 0
        ReDim gsStandaardNamenNieuweBronnen(giNrStandaardNamenNieuweBronnen)
        liInd = 0
        lifile = FreeFile()
        On Error GoTo Geen_Bestand
        ' Each non-blank line becomes one default name. The stored text is not trimmed, although
        ' the blank test trims it.
        lStream = New System.IO.FileStream(CheckCfgMap("StandaardNamenBronToevoegen.dat"), System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
        lSR = New System.IO.StreamReader(lStream, System.Text.Encoding.Default)
        lLines = Split(lSR.ReadToEnd(), vbCrLf)
        lSR.Close()
        lStream.Close()
        On Error GoTo 0
        If liInd = 0 Then
            If lLines.Length > 0 Then
                For i As Integer = 0 To lLines.Length - 1
                    If Trim(lLines(i) & "") <> "" Then
                        giNrStandaardNamenNieuweBronnen = giNrStandaardNamenNieuweBronnen + 1
                        ReDim Preserve gsStandaardNamenNieuweBronnen(giNrStandaardNamenNieuweBronnen)
                        gsStandaardNamenNieuweBronnen(giNrStandaardNamenNieuweBronnen) = lLines(i)
                    End If
                Next
            End If
        End If

        ToDump("End ReadLijsten")
        ' This exit keeps normal flow from falling into the error handler below.
        Exit Sub
' This handler is shared by every On Error GoTo Geen_Bestand in the routine. It only flags the
' failure in liInd and continues at the statement after the one that failed.
Geen_Bestand:
        liInd = 1
        Resume Next
    End Sub
    ''' <summary>
    ''' Finds lsTekst in lsProj2 ignoring case and returns the text after it, with a leading "#"
    ''' removed and cut at the next "#". It then blanks the consumed parts in lsProj2, which is
    ''' passed ByRef, so the caller's string shrinks. For example, lsTekst "naam" on "naam#Piet#x"
    ''' returns "Piet" and leaves lsProj2 as "$$$$x". Replace is case-sensitive, so a match found
    ''' only by ignoring case is not blanked.
    ''' </summary>
    Function GetFieldOmschrijving(ByVal lsTekst As String, ByRef lsProj2 As String)
        Dim lsOmschrijving As String = ""
        Dim lsTekst2 As String
        lsTekst2 = lsTekst.ToLower()
        If lsProj2.ToLower().IndexOf(lsTekst2) > -1 Then
            lsOmschrijving = lsProj2.Substring(lsProj2.ToLower().IndexOf(lsTekst2) + lsTekst2.Length)
            If lsOmschrijving.StartsWith("#") Then lsOmschrijving = lsOmschrijving.Substring(1)
            If lsOmschrijving.ToLower().IndexOf("#") > -1 Then lsOmschrijving = lsOmschrijving.Substring(0, lsOmschrijving.ToLower().IndexOf("#"))
            lsProj2 = lsProj2.Replace(lsTekst & "#", "$$")
            lsProj2 = lsProj2.Replace(lsOmschrijving & "#", "$$")
        End If
        Return lsOmschrijving
    End Function
    ''' <summary>
    ''' Returns "1" when the form cannot be created and "0" otherwise. lsAddNotitie is set to "1"
    ''' only when the form's AddNotitie is "1". In that case, lsNieuweNotitie is filled only for
    ''' mode "MAIN".
    ''' </summary>
    Function MaakMeldingsformulier(ByVal lsModus As String, ByRef lsAddNotitie As String, Optional ByRef lsNieuweNotitie As String = "") As String
        If gbMakeDataDump Then ToDump("Function MaakMeldingsformulier 1")
        Dim liResult As Integer = 0
        Dim lsMelding As String = ""
        Dim lFrmMelding As FRM_PrintMeldingsformulier
        Try
            lFrmMelding = New FRM_PrintMeldingsformulier()
        Catch ex As Exception
            MsgBox(TEKST(2205) & ex.Message, MsgBoxStyle.Information, gsSoftwareNaam)
            Return "1"
        End Try
        ' The mode must be set before InitialiseerMeldingsformulier, and AddNotitie and
        ' NieuweNotitie are read after it.
        lFrmMelding.SetModus() = lsModus
        If gbMakeDataDump Then ToDump("Function MaakMeldingsformulier 2")
        lFrmMelding.InitialiseerMeldingsformulier(liResult)
        If gbMakeDataDump Then ToDump("Function MaakMeldingsformulier 3")
        lsAddNotitie = "0"
        If lFrmMelding.AddNotitie = "1" Then
            lsAddNotitie = "1"
            If lsModus = "MAIN" Then
                lsNieuweNotitie = lFrmMelding.NieuweNotitie
            End If
        End If
        ' The form is disposed only after its results have been copied out.
        lFrmMelding.Dispose()
        If gbMakeDataDump Then ToDump("Function MaakMeldingsformulier 4")
        Return "0"
    End Function
    Public Sub HideKeyboard(Optional ByVal lsAanroep As String = "")
        ' Hiding happens only in keyboard mode "1", while ShowKeyboard also acts in mode "2". In
        ' mode "2" the keyboard is therefore opened here but not closed by HideKeyboard.
        If gsToonKeyboardDynamisch = "1" And gbNietReageren = False Then
            Try
                ToDump("HideKeyboard: " & lsAanroep)
                Dim hWnd As New IntPtr(0)
                ' The touch keyboard window is found by its class name. A close system command is
                ' then posted to it, which does not wait for the window to react.
                hWnd = FindWindow("IPTip_Main_Window", Nothing)
                PostMessage(hWnd, (CType(WM_SYSCOMMAND, UInteger)), CType(SC_CLOSE, IntPtr), CType(0, IntPtr))
            Catch ex As Exception
                ToDump("HideKeyboard error: " & ex.Message)
            End Try
        End If
    End Sub
    Public Sub ShowKeyboard(Optional ByVal lsAanroep As String = "")
        If (gsToonKeyboardDynamisch = "1" Or gsToonKeyboardDynamisch = "2") And gbNietReageren = False Then
            Try
                ToDump("ShowKeyboard: " & lsAanroep)
                ' gsDirTabTipKeyboard is joined to the file name directly, so it must end with a
                ' path separator. Start-up failures are only logged.
                Process.Start(gsDirTabTipKeyboard & "TabTip.exe")
            Catch ex As Exception
                ToDump("ShowKeyboard error: " & ex.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Builds a yyyyMMdd stamp from today's date, zero-padding month and day. For example, month 3
    ''' and day 5 give "03" and "05". The padding for one- or two-digit years does nothing for a
    ''' four-digit year.
    ''' </summary>
    Function ArchiveDate() As String
        Dim ldDate As Date = Now.Date
        Dim lsResult As String = Year(ldDate).ToString
        If Len(lsResult) = 1 Then
            lsResult = "200" & lsResult
        End If
        If Len(lsResult) = 2 Then
            lsResult = "20" & lsResult
        End If
        Dim lsResult2 As String = Month(ldDate).ToString
        While Len(lsResult2) < 2
            lsResult2 = "0" & lsResult2
        End While
        lsResult = lsResult & lsResult2
        lsResult2 = Microsoft.VisualBasic.Day(ldDate).ToString
        While Len(lsResult2) < 2
            lsResult2 = "0" & lsResult2
        End While
        lsResult = lsResult & lsResult2
        Return lsResult
    End Function
    Sub ReadTCPConfig()
        ' Defaults are set first, so they remain when no TCPconfig.dat exists or a value cannot be
        ' read. gsMyIP has no default here.
        gsServerIP = "0.0.0.0"
        giPPCPort = 1130
        giFTPPortDefault = 1121
        gbUseTcpClient = False
        gsNickName = ""
        gsTestWebAvailabilityStart = "0"
        gsTCPDelResAfterSend = "0"
        gsTCPDelInspAfterSend = "0"
        gdTimeOutAccept = 40
        Dim liInd As Integer
        ' The file is read when it exists locally or centrally. CheckCfgMap resolves the path that
        ' is actually opened.
        If System.IO.File.Exists(gsDirConfig & "TCPconfig.dat") = True Or System.IO.File.Exists(gsDirConfigCentraal & "TCPconfig.dat") = True Then
            liInd = 0
            Dim lifile As Integer
            lifile = FreeFile()
            On Error GoTo Geen_TcpConfig
            Dim lStream As System.IO.FileStream
            lStream = New System.IO.FileStream(CheckCfgMap("TCPconfig.dat"), System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
            Dim lSR As System.IO.StreamReader
            lSR = New System.IO.StreamReader(lStream, System.Text.Encoding.Default)
            If liInd = 0 Then
                Dim lLines() As String = Split(lSR.ReadToEnd(), vbCrLf)
                lSR.Close()
                lStream.Close()
                If liInd = 0 Then
                    ' Values are read by line position, in the order SaveTCPConfig writes them. A
                    ' failure here, such as too few lines or a non-numeric port, goes to
                    ' Geen_TcpConfig, which resumes at the next statement, so the remaining fields
                    ' are still assigned.
                    giPPCPort = lLines(0)
                    giFTPPortDefault = lLines(1)
                    gsServerIP = lLines(2)
                    gsMyIP = lLines(3)
                    ' A "True" or "False" line is converted to Boolean by the implicit conversion.
                    ' This matches what CStr produces in SaveTCPConfig.
                    gbUseTcpClient = lLines(4)
                    gsNickName = lLines(5)
                    gsTestWebAvailabilityStart = lLines(6)
                    On Error Resume Next
                    ' The last three lines are optional, and a missing one keeps its default. The
                    ' accept timeout is clamped to the range 10 to 120: 5 becomes 10 and 300
                    ' becomes 120.
                    gsTCPDelResAfterSend = lLines(7)
                    gsTCPDelInspAfterSend = lLines(8)
                    gdTimeOutAccept = lLines(9)
                    If gdTimeOutAccept < 10 Then gdTimeOutAccept = 10
                    If gdTimeOutAccept > 120 Then gdTimeOutAccept = 120
                    On Error GoTo 0
                Else
                    lSR.Close()
                    lStream.Close()
                End If
            Else
                lSR.Close()
                lStream.Close()
            End If
        End If
        Exit Sub
Geen_TcpConfig:
        liInd = 1
        Resume Next
    End Sub
    Sub SaveTCPConfig()
        Try
            ' FileMode.Create replaces any existing file, and the file is always written to the
            ' central config folder. The ten lines follow the order ReadTCPConfig expects.
            Dim oStreamWrite As New System.IO.FileStream(gsDirConfigCentraal & "TCPconfig.dat", System.IO.FileMode.Create)
            Dim oSW As New System.IO.StreamWriter(oStreamWrite, System.Text.Encoding.Default)
            oSW.NewLine = vbCrLf
            oSW.WriteLine(CStr(giPPCPort))
            oSW.WriteLine(CStr(giFTPPortDefault))
            oSW.WriteLine(gsServerIP)
            oSW.WriteLine(gsMyIP)
            oSW.WriteLine(CStr(gbUseTcpClient))
            oSW.WriteLine(gsNickName)
            oSW.WriteLine(gsTestWebAvailabilityStart)
            oSW.WriteLine(gsTCPDelResAfterSend)
            oSW.WriteLine(gsTCPDelInspAfterSend)
            ' The clamp also updates the global value, not just the written copy.
            If gdTimeOutAccept < 10 Then gdTimeOutAccept = 10
            If gdTimeOutAccept > 120 Then gdTimeOutAccept = 120
            oSW.WriteLine(CStr(gdTimeOutAccept))
            oSW.Close()
            oStreamWrite.Close()
        Catch ex As Exception
            MsgBox(TEKST(2996), MsgBoxStyle.Information, gsSoftwareNaam)
        End Try
    End Sub
    Sub SystemTimerReset()
    End Sub
    ''' <summary>
    ''' Returns a file name relative to gsDirProjectAktueel. A file outside the project folder is
    ''' copied in under the first free name of the form projectname_PHOTO_n.jpg. For example, with
    ''' _1 and _2 present it becomes _3. A file already in the folder returns just its name. A
    ''' non-existent path is treated as a name inside the project folder and is returned only if
    ''' present there, otherwise "" is returned.
    ''' </summary>
    Function CheckFileAvailable(ByVal lsFile As String) As String
        If System.IO.File.Exists(lsFile) Then
            Dim lFileInfo = New System.IO.FileInfo(lsFile)
            ' The comparison appends "\" to the file's folder and ignores case, so
            ' gsDirProjectAktueel must end with a backslash to match.
            If (lFileInfo.DirectoryName & "\").ToLower() <> gsDirProjectAktueel.ToLower Then
                Dim liTel As Integer = 1
                Dim lsNewFile As String = gsProjnaam & "_PHOTO_" & liTel & ".jpg"
                Do
                    If System.IO.File.Exists(gsDirProjectAktueel & lsNewFile) Then
                        liTel = liTel + 1
                        lsNewFile = gsProjnaam & "_PHOTO_" & liTel.ToString() & ".jpg"
                    Else
                        Exit Do
                    End If
                Loop
                ' The copy always gets a .jpg name, whatever the source file's extension.
                System.IO.File.Copy(lsFile, gsDirProjectAktueel & lsNewFile)
                Return lsNewFile
            Else
                Return lFileInfo.Name
            End If
        Else
            If System.IO.File.Exists(gsDirProjectAktueel & lsFile) Then
                Return lsFile
            Else
                Return ""
            End If
        End If
    End Function
    ''' <summary>
    ''' Any failure while listing video input devices leaves the count at -1, so the result is
    ''' False.
    ''' </summary>
    Function IsCameraAvailable() As Boolean
        Dim liNrOfCams As Integer = -1
        Try
            Dim CamDevices As New AForge.Video.DirectShow.FilterInfoCollection(AForge.Video.DirectShow.FilterCategory.VideoInputDevice)
            liNrOfCams = CamDevices.Count
        Catch ex As Exception
        End Try
        If liNrOfCams > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Function OntsleutelTekst(strVersleuteldeTekst As String) As String
        Dim strOntsleuteldeTekst As String
        Dim bytVersleuteldeBytes As Byte()
        Try
            ' Text that is not valid Base64 returns "ERROR", which ReadLijsten checks for.
            ' InitialiseerKeyEnIV has to be called before this function so that OntsleutelStream
            ' uses the intended key.
            bytVersleuteldeBytes = Convert.FromBase64String(strVersleuteldeTekst)
        Catch ex As Exception
            Return "ERROR"
        End Try

        Dim msVersleuteld As New System.IO.MemoryStream(bytVersleuteldeBytes)
        Dim msOntsleuteld As System.IO.MemoryStream = OntsleutelStream(msVersleuteld)
        ' GetBuffer returns the whole backing array, which can be longer than the decrypted data.
        ' The loop below drops every character with code 0, such as those from the buffer's unused
        ' tail.
        Dim lsNieuw As String = ConvertBytesToString(msOntsleuteld.GetBuffer)

        strOntsleuteldeTekst = ""
        If lsNieuw.Length > 0 Then
            For i = 0 To lsNieuw.Length - 1
                If Asc(lsNieuw.Substring(i, 1)) > 0 Then
                    strOntsleuteldeTekst = strOntsleuteldeTekst & lsNieuw.Substring(i, 1)
                End If
            Next
        End If

        Return strOntsleuteldeTekst
    End Function
End Module

' Manages the laboratory list and a few other controls on the configuration form. Laboratories are
' kept in the 1-based array lsLaboratoria, with liNrLaboratoria entries, and lstLaboratoria shows
' their names in the same order, so list position p matches array index p + 1. One shared handler
' deletes entries itself and runs add and edit through one of two modal dialogs, then copies the
' results back into the array and rebuilds the list. The other handlers keep buttons and
' checkboxes in step with what the user selected or typed, filter keystrokes, and swap the five
' automatic sample-number settings in and out of the shared text boxes.
Option Strict Off
Option Explicit On

Partial Public Class Configuratie
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared handler for all four laboratory buttons, and also for list double-clicks. Each branch
    ''' is chosen by the sender's Name, not by its reference. Delete is handled in place. Add,
    ''' detect-add and edit open either the detect dialog or the local dialog, and only an "OK"
    ''' result changes lsLaboratoria.
    ''' </summary>
    Private Sub btnLaboratoria(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLaboratoriaAdd.Click, btnLaboratoriaDelete.Click, btnLaboratoriaEdit.Click, btnLaboratoriaDetectAdd.Click
        Dim i As Integer
        Dim btnSource As Button
        btnSource = sender
        ' Add and detect-add do not need a selection, but edit and delete do. A double-click with
        ' nothing selected also ends here, because it arrives as an edit.
        If btnSource.Name <> "btnLaboratoriaAdd" And btnSource.Name <> "btnLaboratoriaDetectAdd" And lstLaboratoria.SelectedIndex < 0 Then Exit Sub

        ' With the fibrecount flag set, adding and deleting are blocked and only editing goes
        ' through.
        If gsFlagFibrecount = "1" Then
            If btnSource.Name = "btnLaboratoriaAdd" Or btnSource.Name = "btnLaboratoriaDetectAdd" Or btnSource.Name = "btnLaboratoriaDelete" Then Exit Sub
        End If

        If btnSource.Name = "btnLaboratoriaDelete" Then
            ' Converts the 0-based list position into the 1-based array index. For example, the
            ' third list item has SelectedIndex 2, which gives i = 3.
            i = lstLaboratoria.SelectedIndex + 1
            If MsgBox(TEKST(2354) & " '" & lsLaboratoria(i).Naam & "' " & TEKST(2355), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, gsSoftwareNaam) = MsgBoxResult.No Then Exit Sub
            ' Verwijderen
            If i < liNrLaboratoria Then
                ' Closes the gap by copying each later entry one slot down. With 4 entries and the
                ' second deleted, t runs from 2 to 3: entry 3 moves to slot 2 and entry 4 moves to
                ' slot 3. Slot 4 is then cleared below. Deleting the last entry skips this loop.
                For t As Integer = i To liNrLaboratoria - 1
                    lsLaboratoria(t).Naam = lsLaboratoria(t + 1).Naam
                    lsLaboratoria(t).NaamRapport = lsLaboratoria(t + 1).NaamRapport
                    lsLaboratoria(t).Adres = lsLaboratoria(t + 1).Adres
                    lsLaboratoria(t).Postcode = lsLaboratoria(t + 1).Postcode
                    lsLaboratoria(t).Plaats = lsLaboratoria(t + 1).Plaats

                    lsLaboratoria(t).DefaultLabo = lsLaboratoria(t + 1).DefaultLabo

                    lsLaboratoria(t).KVKNummer = lsLaboratoria(t + 1).KVKNummer
                    lsLaboratoria(t).Vestigingsnummer = lsLaboratoria(t + 1).Vestigingsnummer
                    lsLaboratoria(t).VoegRuimtenaamToe = lsLaboratoria(t + 1).VoegRuimtenaamToe

                    lsLaboratoria(t).DetectLaboratorium = lsLaboratoria(t + 1).DetectLaboratorium

                    lsLaboratoria(t).Klantcode = lsLaboratoria(t + 1).Klantcode
                    ' The offer file is stored without its path while it is shifted, the same way
                    ' the local dialog's result is stored.
                    lsLaboratoria(t).Aanbodbestand = gsRALVORIAAlgemeen.RemovePath(lsLaboratoria(t + 1).Aanbodbestand)
                    lsLaboratoria(t).AanbodbestandDateTime = lsLaboratoria(t + 1).AanbodbestandDateTime
                    lsLaboratoria(t).UrgentieStandaard = lsLaboratoria(t + 1).UrgentieStandaard

                    lsLaboratoria(t).AnalyseStandaard = lsLaboratoria(t + 1).AnalyseStandaard

                    lsLaboratoria(t).AnalyseLuchtStandaard = lsLaboratoria(t + 1).AnalyseLuchtStandaard
                    lsLaboratoria(t).AnalyseKleefStandaard = lsLaboratoria(t + 1).AnalyseKleefStandaard
                    lsLaboratoria(t).CommunicatieMethode = lsLaboratoria(t + 1).CommunicatieMethode
                    ' The two communication folders are not copied from the next entry. They are
                    ' worked out again from gsDirCommunicatie, so every shifted entry gets the
                    ' same request and result folders.
                    lsLaboratoria(t).CommunicatieMapOpdrachten = gsRALVORIAAlgemeen.GetLaboratoryCommunicationFolder("Requests", gsDirCommunicatie)
                    lsLaboratoria(t).CommunicatieMapResultaten = gsRALVORIAAlgemeen.GetLaboratoryCommunicationFolder("Results", gsDirCommunicatie)

                    lsLaboratoria(t).FTPPath = lsLaboratoria(t + 1).FTPPath
                    lsLaboratoria(t).FTPUser = lsLaboratoria(t + 1).FTPUser
                    lsLaboratoria(t).FTPPassword = lsLaboratoria(t + 1).FTPPassword
                    lsLaboratoria(t).FTPFingerprint = lsLaboratoria(t + 1).FTPFingerprint
                    lsLaboratoria(t).FTPAddUserToPath = lsLaboratoria(t + 1).FTPAddUserToPath

                    lsLaboratoria(t).XSDAanbod = lsLaboratoria(t + 1).XSDAanbod
                    lsLaboratoria(t).XSDOpdracht = lsLaboratoria(t + 1).XSDOpdracht
                    lsLaboratoria(t).XSDResultaat = lsLaboratoria(t + 1).XSDResultaat
                Next
            End If
            ' The array keeps its size. The now-unused last slot is reset to the same defaults a
            ' new entry gets, including the string flags "0" and "1" that the code uses for
            ' booleans, and then the count drops by one.
            i = liNrLaboratoria
            lsLaboratoria(i).Naam = ""
            lsLaboratoria(i).NaamRapport = ""
            lsLaboratoria(i).Adres = ""
            lsLaboratoria(i).Postcode = ""
            lsLaboratoria(i).Plaats = ""
            lsLaboratoria(i).DefaultLabo = "0"
            lsLaboratoria(i).KVKNummer = ""
            lsLaboratoria(i).Vestigingsnummer = ""
            lsLaboratoria(i).VoegRuimtenaamToe = "0"
            lsLaboratoria(i).DetectLaboratorium = ""
            lsLaboratoria(i).Klantcode = ""
            lsLaboratoria(i).Aanbodbestand = ""
            lsLaboratoria(i).AanbodbestandDateTime = ""
            lsLaboratoria(i).UrgentieStandaard = ""
            lsLaboratoria(i).AnalyseStandaard = ""
            lsLaboratoria(i).AnalyseLuchtStandaard = ""
            lsLaboratoria(i).AnalyseKleefStandaard = ""
            lsLaboratoria(i).CommunicatieMethode = "1"
            lsLaboratoria(i).CommunicatieMapOpdrachten = gsRALVORIAAlgemeen.GetLaboratoryCommunicationFolder("Requests", gsDirCommunicatie)
            lsLaboratoria(i).CommunicatieMapResultaten = gsRALVORIAAlgemeen.GetLaboratoryCommunicationFolder("Results", gsDirCommunicatie)
            lsLaboratoria(i).FTPPath = ""
            lsLaboratoria(i).FTPUser = ""
            lsLaboratoria(i).FTPPassword = ""
            lsLaboratoria(i).FTPFingerprint = ""
            lsLaboratoria(i).FTPAddUserToPath = "0"
            lsLaboratoria(i).XSDAanbod = ""
            lsLaboratoria(i).XSDOpdracht = ""
            lsLaboratoria(i).XSDResultaat = ""

            liNrLaboratoria = liNrLaboratoria - 1

            ' Vulling listbox
            lstLaboratoria.Items.Clear()
            If liNrLaboratoria > 0 Then
                For i = 1 To liNrLaboratoria
                    lstLaboratoria.Items.Add(lsLaboratoria(i).Naam)
                Next i
            End If

            ' Items.Clear removes the selection, so edit and delete are disabled until the user
            ' picks an item again.
            btnLaboratoriaDelete.Enabled = False
            btnLaboratoriaEdit.Enabled = False
        Else
            ' The detect dialog is used only when gsDetectAanmeldingFlag is "1" and either
            ' detect-add was pressed or the entry being edited has DetectLaboratorium = "1". In
            ' every other case the local dialog opens.
            Dim blnRemote As Boolean
            blnRemote = False
            If gsDetectAanmeldingFlag = "1" Then
                If btnSource.Name = "btnLaboratoriaDetectAdd" Then
                    blnRemote = True
                ElseIf btnSource.Name = "btnLaboratoriaEdit" Then
                    i = lstLaboratoria.SelectedIndex + 1
                    If lsLaboratoria(i).DetectLaboratorium = "1" Then blnRemote = True
                End If
            End If

            ' Builds a pipe-terminated list of names already in use, for the dialog's
            ' NamenLabsGebruikt. When editing, the selected entry's own name is left out. For
            ' example, items A, B, C with B being edited give "A|C|", while an add gives "A|B|C|".
            Dim strNamenlaboratoria As String

            strNamenlaboratoria = ""
            If lstLaboratoria.Items.Count > 0 Then
                For i = 1 To lstLaboratoria.Items.Count
                    If btnSource.Name = "btnLaboratoriaEdit" Then
                        If Not (i - 1 = lstLaboratoria.SelectedIndex) Then strNamenlaboratoria = strNamenlaboratoria & lstLaboratoria.Items(i - 1).ToString & "|"
                    Else
                        strNamenlaboratoria = strNamenlaboratoria & lstLaboratoria.Items(i - 1).ToString & "|"
                    End If
                Next i
            End If

            If blnRemote = True Then

                ' Every field is first set to its blank default, so an add starts empty. For an
                ' edit, the selected entry's values then overwrite the defaults.
                Dim frmD As DalneRia.frmConfiguratieLaboratoriumDetect
                frmD = New DalneRia.frmConfiguratieLaboratoriumDetect
                With frmD
                    .Activation = "ACTIVATION_KEY_PLACEHOLDER"
                    .SoftwareNaam = gsSoftwareNaam
                    .ConfigCentraal = gsDirConfigCentraal
                    .SetFont = New Font("Arial", 12, FontStyle.Regular)
                    .Naam = ""
                    .NaamRapport = ""
                    .Adres = ""
                    .Postcode = ""
                    .Plaatsnaam = ""

                    .DefaultLabo = "0"

                    .KVKNummer = ""
                    .VestigingID = ""

                    .AnalyseMateriaalStandaard = ""
                    .AnalyseLuchtStandaard = ""

                    ' The detect dialog's web-service credentials are kept in the entry's FTPUser
                    ' and FTPPassword fields. The same mapping is used when the result is read
                    ' back.
                    .WebserviceUser = ""
                    .WebservicePassword = ""

                    .NamenLabsGebruikt = strNamenlaboratoria

                    .RemoteAddressActive = gsRemoteAddressActive

                    If btnSource.Name = "btnLaboratoriaEdit" Then
                        i = lstLaboratoria.SelectedIndex + 1
                        .Naam = lsLaboratoria(i).Naam
                        .NaamRapport = lsLaboratoria(i).NaamRapport
                        .Adres = lsLaboratoria(i).Adres
                        .Postcode = lsLaboratoria(i).Postcode
                        .Plaatsnaam = lsLaboratoria(i).Plaats

                        .DefaultLabo = lsLaboratoria(i).DefaultLabo

                        .KVKNummer = lsLaboratoria(i).KVKNummer
                        .VestigingID = lsLaboratoria(i).Vestigingsnummer
                        .VoegRuimtenaamToe = lsLaboratoria(i).VoegRuimtenaamToe

                        .AnalyseMateriaalStandaard = lsLaboratoria(i).AnalyseStandaard
                        .AnalyseLuchtStandaard = lsLaboratoria(i).AnalyseLuchtStandaard

                        .WebserviceUser = lsLaboratoria(i).FTPUser
                        .WebservicePassword = lsLaboratoria(i).FTPPassword
                    End If

                    ' The dialog receives this form's bounds, so it can place itself relative to
                    ' the configuration window.
                    .StartPositionX = Me.Left
                    .StartPositionY = Me.Top
                    .StartWidth = Me.Width
                    .StartHeight = Me.Height
                    .ShowDialog()
                    ' i starts at -1 and is set only for detect-add or edit. Detect-add grows the
                    ' array by one with ReDim Preserve, because the upper bound always equals the
                    ' count, and writes into the new last slot.
                    If .GetResult.Result = "OK" Then
                        i = -1
                        If btnSource.Name = "btnLaboratoriaDetectAdd" Then
                            liNrLaboratoria += 1
                            ReDim Preserve lsLaboratoria(liNrLaboratoria)
                            i = liNrLaboratoria
                        ElseIf btnSource.Name = "btnLaboratoriaEdit" Then
                            i = lstLaboratoria.SelectedIndex + 1
                        End If

                        ' Entries saved through this dialog are marked as detect laboratories.
                        ' Fields the detect dialog does not edit are blanked, and the
                        ' communication method is set to "" instead of the default "1".
                        lsLaboratoria(i).DetectLaboratorium = "1"

                        lsLaboratoria(i).Naam = .Naam
                        lsLaboratoria(i).NaamRapport = .NaamRapport
                        lsLaboratoria(i).Adres = .Adres
                        lsLaboratoria(i).Postcode = .Postcode
                        lsLaboratoria(i).Plaats = .Plaatsnaam

                        lsLaboratoria(i).DefaultLabo = .DefaultLabo

                        lsLaboratoria(i).KVKNummer = .KVKNummer
                        lsLaboratoria(i).Vestigingsnummer = .VestigingID
                        lsLaboratoria(i).VoegRuimtenaamToe = .VoegRuimtenaamToe

                        lsLaboratoria(i).Klantcode = ""
                        lsLaboratoria(i).Aanbodbestand = ""
                        lsLaboratoria(i).AanbodbestandDateTime = ""

                        lsLaboratoria(i).AnalyseStandaard = .AnalyseMateriaalStandaard
                        lsLaboratoria(i).AnalyseLuchtStandaard = .AnalyseLuchtStandaard
                        lsLaboratoria(i).UrgentieStandaard = ""

                        lsLaboratoria(i).CommunicatieMethode = ""
                        lsLaboratoria(i).CommunicatieMapOpdrachten = gsRALVORIAAlgemeen.GetLaboratoryCommunicationFolder("Requests", gsDirCommunicatie)
                        lsLaboratoria(i).CommunicatieMapResultaten = gsRALVORIAAlgemeen.GetLaboratoryCommunicationFolder("Results", gsDirCommunicatie)

                        lsLaboratoria(i).FTPPath = ""
                        lsLaboratoria(i).FTPUser = .WebserviceUser
                        lsLaboratoria(i).FTPPassword = .WebservicePassword

                        ' Vulling listbox
                        lstLaboratoria.Items.Clear()
                        For ii As Integer = 1 To liNrLaboratoria
                            lstLaboratoria.Items.Add(lsLaboratoria(ii).Naam)
                        Next ii

                        btnLaboratoriaDelete.Enabled = False
                        btnLaboratoriaEdit.Enabled = False

                    End If
                End With
                ' The dialog is disposed only after all of its properties have been read back
                ' inside the With block.
                frmD.Dispose()
                frmD = Nothing
            Else
                Dim frmL As IxdeRa.frmConfiguratieLaboratorium
                Dim isActivated As Boolean

                ' isActivated is passed to the constructor and checked right after it. If it is
                ' still False, message 3410 is shown and the dialog never opens.
                frmL = New IxdeRa.frmConfiguratieLaboratorium(gsActivatieLaboratoriumConfiguratie, isActivated, gsDirConfigCentraal, gsDirConfig & gsNameLogFile, gsLogPermission)

                If isActivated = False Then
                    MsgBox(TEKST(3410), vbInformation, gsSoftwareNaam)
                    Exit Sub
                End If
                ' As with the detect dialog, blank defaults are set first for an add, then
                ' overwritten with the selected entry for an edit. The company ID, product
                ' version, serial number and company name are always supplied.
                With frmL
                    .SoftwareNaam = gsSoftwareNaam
                    .ConfigCentraal = gsDirConfigCentraal
                    .SetFont = New Font("Arial", 12, FontStyle.Regular)
                    .Naam = ""
                    .NaamRapport = ""
                    .Adres = ""
                    .Postcode = ""
                    .Plaatsnaam = ""
                    .DefaultLabo = "0"
                    .KVKNummer = ""
                    .VestigingID = ""
                    .Klantcode = ""
                    .Aanbodbestand = ""
                    .AanbodbestandDateTime = ""
                    .UrgentieStandaard = ""
                    .AnalyseStandaard = ""
                    .CommunicatieMethode = "1"
                    .FTPPath = ""
                    .FTPUser = ""
                    .FTPPassword = ""
                    .FTPFingerprint = ""
                    ' FTPTechnique has no field of its own in the entry. It defaults to "1" and,
                    ' when editing, is filled from CommunicatieMethode.
                    .FTPTechnique = "1"
                    .FTPAddUserToPath = "0"
                    .RALVORIABedrijfID = gsRALVORIAAlgemeen.CompanyGCSID
                    .ProductVersion = Me.ProductVersion
                    .SerialNumber = gsSerienumLicentie
                    .Company = gsRALVORIAAlgemeen.CompanyName
                    .NamenLabsGebruikt = strNamenlaboratoria

                    If btnSource.Name = "btnLaboratoriaEdit" Then
                        i = lstLaboratoria.SelectedIndex + 1
                        .Naam = lsLaboratoria(i).Naam
                        .NaamRapport = lsLaboratoria(i).NaamRapport
                        .Adres = lsLaboratoria(i).Adres
                        .Postcode = lsLaboratoria(i).Postcode
                        .Plaatsnaam = lsLaboratoria(i).Plaats
                        .DefaultLabo = lsLaboratoria(i).DefaultLabo
                        .KVKNummer = lsLaboratoria(i).KVKNummer
                        .VestigingID = lsLaboratoria(i).Vestigingsnummer
                        .VoegRuimtenaamToe = lsLaboratoria(i).VoegRuimtenaamToe
                        .Klantcode = lsLaboratoria(i).Klantcode
                        ' Only the file name of the offer file is passed to the dialog, not its
                        ' path.
                        .Aanbodbestand = gsRALVORIAAlgemeen.RemovePath(lsLaboratoria(i).Aanbodbestand)
                        .AanbodbestandDateTime = lsLaboratoria(i).AanbodbestandDateTime
                        .UrgentieStandaard = lsLaboratoria(i).UrgentieStandaard
                        .AnalyseStandaard = lsLaboratoria(i).AnalyseStandaard
                        .AnalyseLuchtStandaard = lsLaboratoria(i).AnalyseLuchtStandaard
                        .AnalyseKleefStandaard = lsLaboratoria(i).AnalyseKleefStandaard
                        .CommunicatieMethode = lsLaboratoria(i).CommunicatieMethode
                        .FTPPath = lsLaboratoria(i).FTPPath
                        .FTPUser = lsLaboratoria(i).FTPUser
                        .FTPPassword = lsLaboratoria(i).FTPPassword
                        .FTPFingerprint = lsLaboratoria(i).FTPFingerprint
                        .FTPTechnique = lsLaboratoria(i).CommunicatieMethode
                        .FTPAddUserToPath = lsLaboratoria(i).FTPAddUserToPath
                    End If

                    ' FibrecountMode is passed on as the string "1" or "0", mirroring
                    ' gsFlagFibrecount.
                    .FibrecountMode = "0"
                    If gsFlagFibrecount = "1" Then .FibrecountMode = "1"

                    .StartPosition = FormStartPosition.CenterScreen
                    .ShowDialog()
                    ' Add grows the array by one and fills the new last slot, while edit
                    ' overwrites the selected slot. Saving through this dialog always sets
                    ' DetectLaboratorium to "0", so an edited detect entry becomes a local one if
                    ' it is edited here.
                    If .GetResult.Result = "OK" Then
                        i = -1
                        If btnSource.Name = "btnLaboratoriaAdd" Then
                            liNrLaboratoria += 1
                            ReDim Preserve lsLaboratoria(liNrLaboratoria)
                            i = liNrLaboratoria
                        ElseIf btnSource.Name = "btnLaboratoriaEdit" Then
                            i = lstLaboratoria.SelectedIndex + 1
                        End If

                        lsLaboratoria(i).Naam = .Naam
                        lsLaboratoria(i).NaamRapport = .NaamRapport
                        lsLaboratoria(i).Adres = .Adres
                        lsLaboratoria(i).Postcode = .Postcode
                        lsLaboratoria(i).Plaats = .Plaatsnaam

                        lsLaboratoria(i).DefaultLabo = .DefaultLabo

                        lsLaboratoria(i).KVKNummer = .KVKNummer
                        lsLaboratoria(i).Vestigingsnummer = .VestigingID
                        lsLaboratoria(i).VoegRuimtenaamToe = .VoegRuimtenaamToe
                        lsLaboratoria(i).DetectLaboratorium = "0"
                        lsLaboratoria(i).Klantcode = .Klantcode
                        ' Only the file name of the chosen offer file is stored, without its
                        ' directory.
                        lsLaboratoria(i).Aanbodbestand = gsRALVORIAAlgemeen.RemovePath(.Aanbodbestand)
                        lsLaboratoria(i).AanbodbestandDateTime = .AanbodbestandDateTime
                        lsLaboratoria(i).AnalyseStandaard = .AnalyseStandaard
                        lsLaboratoria(i).AnalyseLuchtStandaard = .AnalyseLuchtStandaard
                        lsLaboratoria(i).AnalyseKleefStandaard = .AnalyseKleefStandaard
                        lsLaboratoria(i).UrgentieStandaard = .UrgentieStandaard
                        lsLaboratoria(i).CommunicatieMethode = .CommunicatieMethode
                        lsLaboratoria(i).CommunicatieMapOpdrachten = gsRALVORIAAlgemeen.GetLaboratoryCommunicationFolder("Requests", gsDirCommunicatie)
                        lsLaboratoria(i).CommunicatieMapResultaten = gsRALVORIAAlgemeen.GetLaboratoryCommunicationFolder("Results", gsDirCommunicatie)
                        lsLaboratoria(i).FTPPath = .FTPPath
                        lsLaboratoria(i).FTPUser = .FTPUser
                        lsLaboratoria(i).FTPPassword = .FTPPassword
                        lsLaboratoria(i).FTPFingerprint = .FTPFingerprint
                        lsLaboratoria(i).FTPAddUserToPath = .FTPAddUserToPath

                        ' Vulling listbox
                        lstLaboratoria.Items.Clear()
                        For ii As Integer = 1 To liNrLaboratoria
                            lstLaboratoria.Items.Add(lsLaboratoria(ii).Naam)
                        Next ii

                        btnLaboratoriaDelete.Enabled = False
                        btnLaboratoriaEdit.Enabled = False

                    End If
                End With
                frmL.Dispose()
                frmL = Nothing
            End If
            ' Remembers which entry is the default laboratory. The range check means a leftover i
            ' of -1, 0 or past the count is never used to read lsLaboratoria.
            If i >= 1 AndAlso i <= liNrLaboratoria AndAlso lsLaboratoria(i).DefaultLabo = "1" Then
                liOnthoudDefaultLabo = i
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reuses the shared handler by passing a throwaway button named btnLaboratoriaEdit, since that
    ''' handler only looks at the sender's Name. Without a selection, the handler's first check ends
    ''' the call.
    ''' </summary>
    Private Sub lstLaboratoria_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstLaboratoria.DoubleClick
        Dim btn As New Button With {.Name = "btnLaboratoriaEdit"}
        btnLaboratoria(btn, e)
    End Sub

    ''' <summary>
    ''' Edit and delete are available only while a list item is selected.
    ''' </summary>
    Private Sub lstLaboratoria_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstLaboratoria.SelectedIndexChanged
        If lstLaboratoria.SelectedIndex > -1 Then
            btnLaboratoriaEdit.Enabled = True
            btnLaboratoriaDelete.Enabled = True
        Else
            btnLaboratoriaEdit.Enabled = False
            btnLaboratoriaDelete.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Only the photo exchange folder's help button is wired to this handler. The text and title
    ''' come from TEKST entries 2301 and 2302, and no message is shown when no match sets the text.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpDirUitwisselmapFotos.Click
        Dim strHelpText As String, strHelpTitle As String

        strHelpText = ""
        strHelpTitle = ""

        Dim btnSource As Button
        btnSource = sender

        If btnSource.Name = "btnHelpDirUitwisselmapFotos" Then
            strHelpText = TEKST(2301)
            strHelpTitle = TEKST(2302)
        End If

        If strHelpText <> "" Then
            MsgBox(strHelpText, MsgBoxStyle.Information, strHelpTitle)
        End If
    End Sub

    ''' <summary>
    ''' The hide-photo-button checkbox only makes sense when an exchange folder is set. Clearing the
    ''' folder text disables the checkbox and also unchecks it, so no stale setting stays behind.
    ''' </summary>
    Private Sub txtDirUitwisselmapFotos_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDirUitwisselmapFotos.TextChanged
        If txtDirUitwisselmapFotos.Text <> "" Then
            ckhFotoButtonOnzichtbaar.Enabled = True
        Else
            ckhFotoButtonOnzichtbaar.Enabled = False
            ckhFotoButtonOnzichtbaar.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' The color picker opens on the button's current BackColor. The chosen color is written to
    ''' both ForeColor and BackColor, so the button shows as a solid swatch of the selected color.
    ''' </summary>
    Private Sub btnSelectKleur(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnKleur1.Click, btnKleur2.Click, btnKleur3.Click
        Dim dgKleurPicker As New ColorDialog
        Dim btnSource As Button
        btnSource = sender
        With dgKleurPicker
            .AllowFullOpen = True
            .AnyColor = True
            .Color = btnSource.BackColor
            If .ShowDialog = DialogResult.OK Then
                btnSource.ForeColor = .Color
                btnSource.BackColor = .Color
            End If
        End With
    End Sub

    ''' <summary>
    ''' Checking a color checkbox disables its matching color button, and unchecking it enables the
    ''' button again. Names are compared in lower case, so the match does not depend on
    ''' capitalisation.
    ''' </summary>
    Private Sub chkKleur_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkKleur1.CheckedChanged, chkKleur2.CheckedChanged, chkKleur3.CheckedChanged
        Dim chkSource As CheckBox
        chkSource = sender
        If chkSource.Name.ToLower = "chkkleur1" Then
            If chkSource.Checked = True Then
                btnKleur1.Enabled = False
            Else
                btnKleur1.Enabled = True
            End If
        ElseIf chkSource.Name.ToLower = "chkkleur2" Then
            If chkSource.Checked = True Then
                btnKleur2.Enabled = False
            Else
                btnKleur2.Enabled = True
            End If
        ElseIf chkSource.Name.ToLower = "chkkleur3" Then
            If chkSource.Checked = True Then
                btnKleur3.Enabled = False
            Else
                btnKleur3.Enabled = True
            End If
        End If
    End Sub

    Private Sub TextBoxPPCPort_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPPCPort.TextChanged
    End Sub

    Private Sub txtTimeOutAccept_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTimeOutAccept.TextChanged
    End Sub

    ''' <summary>
    ''' Every keystroke is swallowed, so the combo box's value can only change by choosing from its
    ''' list.
    ''' </summary>
    Private Sub cmbMonsterInvoerTypeMonster_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbMonsterInvoerTypeMonster.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' The three auto-number text boxes are shared by five sample types, indexes 1 to 5. Before the
    ''' boxes are loaded with the new type's prefix, digit count and suffix, the values typed for
    ''' the previously shown type are saved. liLastIndexMonsterInvoerAutoNr = 0 means nothing was
    ''' shown yet, so nothing is saved.
    ''' </summary>
    Private Sub cmbMonsterInvoerTypeMonster_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMonsterInvoerTypeMonster.SelectedIndexChanged
        Dim liIndex As Integer, liDigits As Integer
        liIndex = cmbMonsterInvoerTypeMonster.SelectedIndex + 1

        If liIndex < 1 Or liIndex > 5 Then Exit Sub
        If liLastIndexMonsterInvoerAutoNr > 0 Then
            lsMonsterAutoNrVoorloper(liLastIndexMonsterInvoerAutoNr) = txtMonsterInvoerAutoNrVoorv.Text
            ' The digit count starts at -1, so a failed CInt leaves it out of range. Any value
            ' outside 0 to 25 is stored as "0". For example, "abc" becomes 0, "30" becomes 0, and
            ' "7" stays "7".
            liDigits = -1
            On Error Resume Next
            liDigits = CInt(txtMonsterInvoerAutoNrDigits.Text)
            On Error GoTo 0
            If liDigits < 0 Or liDigits > 25 Then liDigits = 0
            lsMonsterAutoNrNrDigits(liLastIndexMonsterInvoerAutoNr) = liDigits.ToString
            lsMonsterAutoNrAchtervoegsel(liLastIndexMonsterInvoerAutoNr) = txtMonsterInvoerAutoNrAchterv.Text
        End If
        txtMonsterInvoerAutoNrVoorv.Text = lsMonsterAutoNrVoorloper(liIndex)
        txtMonsterInvoerAutoNrDigits.Text = lsMonsterAutoNrNrDigits(liIndex)
        txtMonsterInvoerAutoNrAchterv.Text = lsMonsterAutoNrAchtervoegsel(liIndex)

        liLastIndexMonsterInvoerAutoNr = liIndex
    End Sub

    ''' <summary>
    ''' The characters "|" and "#" are refused in all six auto-number fields. The two digit-count
    ''' fields also accept only numeric characters and control keys such as Backspace. Only typed
    ''' keys are filtered here.
    ''' </summary>
    Private Sub textbox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMonsterInvoerAutoNrDigits.KeyPress, txtMonsterInvoerAutoNrVoorv.KeyPress, txtMonsterInvoerAutoNrAchterv.KeyPress, txtAutoBronnummersDigits.KeyPress, txtAutoBronnummersVoorvoegsel.KeyPress, txtAutoBronnummersAchtervoegsel.KeyPress
        If e.KeyChar = "|" Or e.KeyChar = "#" Then
            e.Handled = True
        End If

        If sender.Name.ToLower = "txtMonsterInvoerAutoNrDigits".ToLower Or sender.Name.ToLower = "txtAutoBronnummersDigits".ToLower Then
            If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        End If
    End Sub

End Class

' Prints an inspection project's worksheet together with its attachments, and works out which
' inspector names apply in the current mode. The print handler first saves the project, pauses the
' photo-folder timer, lets the user pick a printer and makes it the Windows default. It then
' gathers attachment files from the notes, desk-research and photo records into parallel 1-based
' arrays. Those arrays fill a PrintWerkmap worksheet, which is saved as a PDF and printed through
' the shell, followed by any Word attachments. The Afsluiten label is the shared exit: it
' re-enables the form, restarts the timer and puts the earlier default printer back.
Imports MelleRia.Beveiliging
Imports TelneVio.Voortgang
Imports RALVORIA.Applications
Imports RALVORIA.General
Imports MelleRia.Algemeen
Imports MelleRia.LicentieBeheer
Imports MelleRia.VernieuwProjectDb
Imports MelleRia.WijzigImportExportModule
Imports MelleRia.ModuleVersienummer
Imports RALVORIA.APEX
Imports BRABEVIO
Imports MelleRia
Imports RALVORIA.Reporting
Imports System.Threading
Imports System.Data.OleDb
Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form

    Private Sub mnPrintWerkmapToPrinter_Click(sender As Object, e As EventArgs) Handles mnPrintWerkmapToPrinter.Click

        ' A failed validate or save jumps to the shared exit while sStart and oldPrinter are still
        ' empty, so the exit only re-enables the form. Its progress-window cleanup throws on
        ' Nothing and the error is swallowed by its Try.
        If ProjectValideerEnSlaOp("OPSLAANDOORGAAN") = False Then GoTo Afsluiten

        Dim sStart As String = ""
        ' The current timer mode is remembered so that every exit path can restart the
        ' photo-folder timer in the same mode; an empty string means it was not running and must
        ' not be restarted.
        If (Opstarten.gsStartTimerUitwisselmapFotosModus <> "") Then
            sStart = Opstarten.gsStartTimerUitwisselmapFotosModus
            StopTimerFotoMapUitlezen()
        End If
        Dim oldPrinter As String = ""
        Dim newPrinter As String = ""
        Dim pDialog As New PrintDialog
        Try
            ' The name is read before the dialog opens, so a change can be detected and undone
            ' later. If the read fails the name stays empty, and the restore at the exit is then
            ' skipped.
            oldPrinter = pDialog.PrinterSettings.PrinterName
        Catch ex As Exception

        End Try
        Dim dlgResult = pDialog.ShowDialog
        ' Cancelling returns straight away without reaching Afsluiten, so the timer has to be
        ' restarted here.
        If dlgResult <> Windows.Forms.DialogResult.OK Then
            If (sStart <> "") Then StartTimerFotoMapUitlezen(sStart)
            Exit Sub
        End If
        Try
            newPrinter = pDialog.PrinterSettings.PrinterName
        Catch ex As Exception

        End Try
        ' The names are compared without regard to case, and only a real change swaps the system
        ' default. The shell print verb used below gets no printer name, so the default printer is
        ' the only way to steer it.
        If oldPrinter.ToLower <> newPrinter.ToLower Then
            Dim oWshxx As Object
            Try
                oWshxx = CreateObject("WScript.Network")
                'Set the default printer
                oWshxx.SetDefaultPrinter(newPrinter)
            Catch ex As Exception
                'make sure we revert to the default printer
                MsgBox("Printer is niet actief te maken! Standaardprinter wordt gebruikt", MsgBoxStyle.Information, gsSoftwareNaam)
                Try
                    ' If making the new printer the default fails, the old default is set back
                    ' explicitly. newPrinter still holds the chosen name, so the exit block will
                    ' also try to set oldPrinter again.
                    If oWshxx IsNot Nothing Then oWshxx.SetDefaultPrinter(oldPrinter)
                Catch ex2 As Exception

                End Try
            Finally
                oWshxx = Nothing
            End Try
        End If

        Dim iNrFW As Integer = 0
        Dim iNrFWGekozen As Integer
        Dim sFW_Omschrijving As String = ""
        Dim oWerkbladDoc As PrintWerkmap
        Try
            oWerkbladDoc = New PrintWerkmap
        Catch ex As Exception
            MsgBox(Opstarten.TEKST(3009) & " " & ex.Message, MsgBoxStyle.Information, gsSoftwareNaam)
            GoTo Afsluiten
        End Try

        ' The main form stays disabled for the whole job so the project cannot be edited while
        ' printing runs; DoEvents lets that change paint before the long work starts.
        frmInspectie.Enabled = False
        Application.DoEvents()

        Dim VoortgangWW As Voortgang = New Voortgang
        With VoortgangWW
            .lblVoortganghead.Text = "Werkmap afdrukken"
            .lblVoortgang.Text = ""
            .BringToFront()
            .Show()
        End With
        AddVoortgang("Bijlagen en foto's bepalen", VoortgangWW)
        System.Threading.Thread.Sleep(50)

        ' Slot 1 of sPDFList is reserved for the generated worksheet PDF, so the PDF count starts
        ' at 1 and attachment PDFs land from index 2 on. The other lists start empty. Every list
        ' is used from index 1, and index 0 stays unused.
        Dim iNrPDFdocs As Integer = 1
        Dim iNrWordDocs As Integer = 0
        Dim iNrJPGdocs As Integer = 0
        Dim iNrOverigeDocs As Integer = 0

        Dim iNrPDFdocsGekozen As Integer = 0

        Dim sDocName As String = ""
        Dim sDocExt As String = ""

        Dim sPDFList(iNrPDFdocs) As String
        Dim sWordList(iNrWordDocs) As String
        Dim sJpgList(iNrJPGdocs) As String
        Dim sJpgComment(iNrJPGdocs) As String
        Dim sOverigeList(iNrOverigeDocs) As String

        Dim iNrOverigen As Integer = 0
        Dim sNrOverig(iNrOverigen) As String
        Dim sOmschrijvingOverig(iNrOverigen) As String

        'bepaal bijlagen
        'En4) Notities en Afspraken-blad
        If (giNrNotitiesAfspraken > 0) Then
            ' Field 4 of each note record is a file name relative to the project folder; empty
            ' names and missing files are skipped. The extension picks the list: .doc/.docx go to
            ' Word, a long set of picture and drawing formats go to the image list with a
            ' "Notitie:" caption from field 2, .pdf goes to PDF, and anything else goes to the
            ' remaining list. Only that last list stores the bare name without the folder. ToLower
            ' makes "Scan.PDF" count as a PDF.
            Dim iCnt As Integer
            For iCnt = 1 To giNrNotitiesAfspraken Step 1
                sDocName = GetField(gsNotitiesAfspraken(iCnt), 4)
                If sDocName = "" Then Continue For
                If System.IO.File.Exists(gsDirProjectAktueel & sDocName) Then
                    sDocExt = System.IO.Path.GetExtension(sDocName)
                    If sDocExt.ToLower = ".doc" Or sDocExt.ToLower = ".docx" Then
                        iNrWordDocs = iNrWordDocs + 1
                        ReDim Preserve sWordList(iNrWordDocs)
                        sWordList(iNrWordDocs) = gsDirProjectAktueel & sDocName
                    ElseIf sDocExt.ToLower = ".jpg".ToLower Or sDocExt.ToLower = ".jpeg".ToLower Or sDocExt.ToLower = ".png".ToLower Or sDocExt.ToLower = ".bmp".ToLower Or sDocExt.ToLower = ".dib".ToLower Or sDocExt.ToLower = ".wmf".ToLower Or sDocExt.ToLower = ".ico".ToLower Or sDocExt.ToLower = ".wpg".ToLower Or sDocExt.ToLower = ".cgm".ToLower Or sDocExt.ToLower = ".eps".ToLower Or sDocExt.ToLower = ".tif".ToLower Or sDocExt.ToLower = ".pcx".ToLower Or sDocExt.ToLower = ".gif".ToLower Or sDocExt.ToLower = ".pct".ToLower Or sDocExt.ToLower = ".adi".ToLower Or sDocExt.ToLower = ".plt".ToLower Or sDocExt.ToLower = ".dxf".ToLower Or sDocExt.ToLower = ".cdr".ToLower Or sDocExt.ToLower = ".hgl".ToLower Or sDocExt.ToLower = ".hpg".ToLower Or sDocExt.ToLower = ".pcd".ToLower Or sDocExt.ToLower = ".pic".ToLower Or sDocExt.ToLower = ".tga".ToLower Or sDocExt.ToLower = ".svg".ToLower Then
                        iNrJPGdocs = iNrJPGdocs + 1
                        ReDim Preserve sJpgList(iNrJPGdocs)
                        ReDim Preserve sJpgComment(iNrJPGdocs)
                        sJpgList(iNrJPGdocs) = gsDirProjectAktueel & sDocName
                        sJpgComment(iNrJPGdocs) = "Notitie: " & GetField(gsNotitiesAfspraken(iCnt), 2)
                    ElseIf sDocExt.ToLower = ".pdf" Then
                        iNrPDFdocs = iNrPDFdocs + 1
                        ReDim Preserve sPDFList(iNrPDFdocs)
                        sPDFList(iNrPDFdocs) = gsDirProjectAktueel & sDocName
                    Else
                        iNrOverigeDocs = iNrOverigeDocs + 1
                        ReDim Preserve sOverigeList(iNrOverigeDocs)
                        sOverigeList(iNrOverigeDocs) = sDocName
                    End If
                End If
            Next iCnt
        End If

        'Ea20) Deskresearch-blad
        If (giNrDeskresearchRecords > 0) Then
            ' Same classification as the notes loop, except that the file name comes from field 5
            ' of the desk-research record and picture captions get the prefix "Deskresearch:".
            Dim iCnt As Integer
            For iCnt = 1 To giNrDeskresearchRecords Step 1
                sDocName = GetField(gsDeskresearchRecords(iCnt), 5)
                If sDocName = "" Then Continue For
                If System.IO.File.Exists(gsDirProjectAktueel & sDocName) Then
                    sDocExt = System.IO.Path.GetExtension(sDocName)
                    If sDocExt.ToLower = ".doc" Or sDocExt.ToLower = ".docx" Then
                        iNrWordDocs = iNrWordDocs + 1
                        ReDim Preserve sWordList(iNrWordDocs)
                        sWordList(iNrWordDocs) = gsDirProjectAktueel & sDocName
                    ElseIf sDocExt.ToLower = ".jpg".ToLower Or sDocExt.ToLower = ".jpeg".ToLower Or sDocExt.ToLower = ".png".ToLower Or sDocExt.ToLower = ".bmp".ToLower Or sDocExt.ToLower = ".dib".ToLower Or sDocExt.ToLower = ".wmf".ToLower Or sDocExt.ToLower = ".ico".ToLower Or sDocExt.ToLower = ".wpg".ToLower Or sDocExt.ToLower = ".cgm".ToLower Or sDocExt.ToLower = ".eps".ToLower Or sDocExt.ToLower = ".tif".ToLower Or sDocExt.ToLower = ".pcx".ToLower Or sDocExt.ToLower = ".gif".ToLower Or sDocExt.ToLower = ".pct".ToLower Or sDocExt.ToLower = ".adi".ToLower Or sDocExt.ToLower = ".plt".ToLower Or sDocExt.ToLower = ".dxf".ToLower Or sDocExt.ToLower = ".cdr".ToLower Or sDocExt.ToLower = ".hgl".ToLower Or sDocExt.ToLower = ".hpg".ToLower Or sDocExt.ToLower = ".pcd".ToLower Or sDocExt.ToLower = ".pic".ToLower Or sDocExt.ToLower = ".tga".ToLower Or sDocExt.ToLower = ".svg".ToLower Then
                        iNrJPGdocs = iNrJPGdocs + 1
                        ReDim Preserve sJpgList(iNrJPGdocs)
                        ReDim Preserve sJpgComment(iNrJPGdocs)
                        sJpgList(iNrJPGdocs) = gsDirProjectAktueel & sDocName
                        sJpgComment(iNrJPGdocs) = "Deskresearch: " & GetField(gsDeskresearchRecords(iCnt), 2)
                    ElseIf sDocExt.ToLower = ".pdf" Then
                        iNrPDFdocs = iNrPDFdocs + 1
                        ReDim Preserve sPDFList(iNrPDFdocs)
                        sPDFList(iNrPDFdocs) = gsDirProjectAktueel & sDocName
                    Else
                        iNrOverigeDocs = iNrOverigeDocs + 1
                        ReDim Preserve sOverigeList(iNrOverigeDocs)
                        sOverigeList(iNrOverigeDocs) = sDocName
                    End If
                End If
            Next iCnt
        End If

        'foto's
        If (giNr10Records > 0) Then
            ' An unattached, sorted ListBox serves only as a string sorter. Each photo is encoded
            ' as "sortkey|description|path", so the leading sort key decides the order in which
            ' photos reach the worksheet.
            Dim lstBewijs As New ListBox
            lstBewijs.Items.Clear()
            lstBewijs.Sorted = True
            Dim iCnt As Integer
            For iCnt = 1 To giNr10Records Step 1
                Dim sData As String = ""
                Dim sBewijs As String = ""
                Dim sOmschrijving As String
                Dim blVerwerk As Boolean = False
                ' Field 3 is the photo path relative to the project folder and field 2 is its
                ' evidence key; photos whose file is missing are left out.
                Dim sDocPath As String = GetField(gs10Records(iCnt), 3)
                If System.IO.File.Exists(gsDirProjectAktueel & sDocPath) Then
                    sBewijs = GetField(gs10Records(iCnt), 2)
                    ' Key "0" marks a photo tied to no sample or observation. It gets the fixed
                    ' sort key "0000000", and its description comes from field 4 of the photo
                    ' record.
                    If sBewijs = "0" Then
                        'acroniem
                        sData = sData & "0000000|"
                        sData = sData & GetField(gs10Records(iCnt), 4) & "|"
                        blVerwerk = True
                    Else
                        'opnames
                        If NFLDS > 1 Then
                            ' FLDS is walked in order, and KEYFLD tells a sample row ("1") from an
                            ' observation row ("2"). sOmschrijving keeps the description of the
                            ' latest sample passed, so an observation is labelled with the sample
                            ' above it. A sample matches on field 5 and an observation on field
                            ' 37; the first match ends the scan. Example: sample "Kelder" followed
                            ' by a matching observation whose field 2 is "3" gives sort key
                            ' "Kelder#3" and description "Kelder, 3". The scan only runs when
                            ' NFLDS exceeds 1.
                            For j = 1 To NFLDS Step 1
                                If KEYFLD(j) = "1" Then
                                    'monsters
                                    If GetField(FLDS(j), 5) = sBewijs Then
                                        sOmschrijving = GetField(FLDS(j), 1)
                                        sData = sData & sOmschrijving & "#" & "0000000" & "|"
                                        sData = sData & sOmschrijving & "|"
                                        blVerwerk = True
                                        Exit For
                                    Else
                                        sOmschrijving = GetField(FLDS(j), 1)
                                    End If
                                ElseIf KEYFLD(j) = "2" Then
                                    'opnames
                                    If GetField(FLDS(j), 37) = sBewijs Then
                                        sData = sData & sOmschrijving & "#" & GetField(FLDS(j), 2) & "|"
                                        sData = sData & sOmschrijving & ", " & GetField(FLDS(j), 2) & "|"
                                        blVerwerk = True
                                        Exit For
                                    End If
                                End If
                            Next j
                        End If
                    End If
                    ' The path is appended as the third field in every case, but only records that
                    ' found a match reach the list. A non-zero key with no matching row drops the
                    ' photo.
                    sData = sData & GetField(gs10Records(iCnt), 3) & "|"
                    If blVerwerk = True Then lstBewijs.Items.Add(sData)
                End If
            Next iCnt
            lstBewijs.Refresh()
            If lstBewijs.Items.Count > 0 Then
                ' ListBox items are 0-based, hence iCnt - 1. Field 3 (the path) goes to sNrOverig
                ' and field 2 (the description) to sOmschrijvingOverig, which keeps both arrays
                ' 1-based and aligned.
                For iCnt = 1 To lstBewijs.Items.Count Step 1
                    Dim sData As String = ""
                    Try
                        sData = lstBewijs.Items.Item(iCnt - 1).ToString
                    Catch ex As Exception

                    End Try
                    iNrOverigen = iNrOverigen + 1
                    ReDim Preserve sNrOverig(iNrOverigen)
                    ReDim Preserve sOmschrijvingOverig(iNrOverigen)
                    sNrOverig(iNrOverigen) = GetField(sData, 3)
                    sOmschrijvingOverig(iNrOverigen) = GetField(sData, 2)
                Next iCnt
            End If
        End If

        AddVoortgang("Werkblad aanmaken", VoortgangWW)
        System.Threading.Thread.Sleep(50)

        Dim sPDFWerkmap As String = ""

        oWerkbladDoc.SetModus = ""
        ' The yyyyMMddHHmmss timestamp (14 digits) gives each print its own file in the project
        ' folder; the two joined spaces leave a double space before it.
        sPDFWerkmap = gsDirProjectAktueel & "Werkblad print " & " " & Format(Now(), "yyyyMMddHHmmss") & ".pdf"
        ' The worksheet is filled twice with identical lists, first in "TEST" mode and then in
        ' "PRINT" mode. The FW counts and the chosen-PDF count are passed as 0.
        oWerkbladDoc.VulWerkblad("TEST", iNrFW, iNrFWGekozen, sNrOverig, sOmschrijvingOverig, iNrOverigen, sJpgList, sJpgComment, iNrJPGdocs, iNrPDFdocsGekozen, sOverigeList, iNrOverigeDocs)
        oWerkbladDoc.VulWerkblad("PRINT", iNrFW, iNrFWGekozen, sNrOverig, sOmschrijvingOverig, iNrOverigen, sJpgList, sJpgComment, iNrJPGdocs, iNrPDFdocsGekozen, sOverigeList, iNrOverigeDocs)


        AddVoortgang("Opslaan werkblad", VoortgangWW)
        System.Threading.Thread.Sleep(50)

        Try
            ' Only after a successful save does the PDF path go into reserved slot 1, so the
            ' worksheet prints first. If the save fails, the job stops before anything is printed.
            oWerkbladDoc.TXText_Formulier.Save(sPDFWerkmap, 0, 12, False)
            sPDFList(1) = sPDFWerkmap
        Catch ex As Exception
            MsgBox(Opstarten.TEKST(3010) & " " & ex.Message, MsgBoxStyle.Information, gsSoftwareNaam)
            oWerkbladDoc.Dispose()
            GoTo Afsluiten
        End Try

        'printen
        'werkblad een voor een
        If (iNrPDFdocs > 0) Then
            Dim iCnt As Integer
            For iCnt = 1 To iNrPDFdocs Step 1
                ' Each PDF is handed to the shell "print" verb of its associated program. The wait
                ' is capped at 10 seconds, after which the main window is asked to close, so a
                ' slow print may still be running when the next one starts. Empty slots are
                ' skipped and errors per file are ignored.
                If IsNothing(sPDFList(iCnt)) = False AndAlso sPDFList(iCnt).ToString.Trim <> "" Then
                    AddVoortgang("Afdrukken PDF " & iCnt.ToString & " van " & iNrPDFdocs.ToString, VoortgangWW)
                    Try
                        Dim pProc As New System.Diagnostics.Process()
                        pProc.StartInfo.CreateNoWindow = True
                        pProc.StartInfo.Verb = "print"
                        pProc.StartInfo.FileName = sPDFList(iCnt)
                        pProc.Start()
                        pProc.WaitForExit(10000)
                        Application.DoEvents()
                        pProc.CloseMainWindow()
                        pProc.Close()
                    Catch ex As Exception
                    End Try
                End If
            Next
        End If

        If (iNrWordDocs > 0) Then
            Dim iCnt As Integer
            For iCnt = 1 To iNrWordDocs Step 1
                ' Word attachments get the chosen printer name passed explicitly. Pictures and the
                ' remaining files are not printed on their own; they only feed the worksheet.
                If IsNothing(sWordList(iCnt)) = False AndAlso sWordList(iCnt).ToString.Trim <> "" Then
                    AddVoortgang("Afdrukken Word document " & iCnt.ToString & " van " & iNrWordDocs.ToString, VoortgangWW)
                    PrintWordDocument(sWordList(iCnt), newPrinter)
                End If
            Next

        End If

        oWerkbladDoc.Dispose()

        AddVoortgang("Afdrukken gereed", VoortgangWW)

        Try
            ' The progress form is closed and cleared here. The success path then falls through to
            ' Afsluiten, where the repeated close throws on Nothing and is caught.
            VoortgangWW.Close()
            VoortgangWW.Dispose()
            VoortgangWW = Nothing
        Catch ex As Exception

        End Try

        frmInspectie.Enabled = True
        Application.DoEvents()

        Call MsgBox("Afdrukken gereed!", MsgBoxStyle.Information, gsSoftwareNaam)

Afsluiten:
        frmInspectie.Enabled = True
        Application.DoEvents()

        If (sStart <> "") Then StartTimerFotoMapUitlezen(sStart)

        ' The earlier default is restored only when it was read and differs from the chosen
        ' printer. After a failed save or worksheet creation oldPrinter may still be empty, and
        ' the block is skipped.
        If IsNothing(oldPrinter) = False AndAlso oldPrinter.ToString.Trim <> "" Then
            If oldPrinter.ToLower <> newPrinter.ToLower Then
                Dim oWshxx As Object
                Try
                    oWshxx = CreateObject("WScript.Network")
                    'Set the default printer
                    oWshxx.SetDefaultPrinter(oldPrinter)
                Catch ex As Exception

                Finally
                    oWshxx = Nothing
                End Try
            End If
        End If

        Try
            VoortgangWW.Close()
            VoortgangWW.Dispose()
            VoortgangWW = Nothing
        Catch ex As Exception

        End Try

    End Sub


    Private Sub txtBronUitvoering_ValueChanged(sender As Object, e As EventArgs) Handles txtBronUitvoering.ValueChanged

        SetControlsBronChange(True, 1)

    End Sub

    Private Sub txtRuimteDatumUitvoering_ValueChanged(sender As Object, e As EventArgs) Handles txtRuimteDatumUitvoering.ValueChanged

        SetControlsRuimteChange(True, 0)

    End Sub

    ''' <summary>
    ''' Returns the inspector name or names for the current mode. In preparation mode without the
    ''' final-check flag, the checked planning entries are joined with "#"; if none are checked, the
    ''' stored working default is used. In every other mode the general default inspector applies.
    ''' </summary>
    Function BepaalInspecteurNaam() As String

        Dim sInspecteur As String = ""
        If (gbModusVoorbereiding = True And gsFlagEindcontrole = False) Then
            Try
                sInspecteur = gsDefaultInspecteurWerk
                ' Checked entries "A" and "B" give "A#B". The result is written back to
                ' gsDefaultInspecteurWerk so that it becomes the fallback the next time nothing is
                ' checked.
                If lstPlanningUitvoerenDoor.CheckedItems.Count > 0 Then
                    sInspecteur = ""
                    For j = 1 To lstPlanningUitvoerenDoor.CheckedItems.Count Step 1
                        If sInspecteur <> "" Then sInspecteur = sInspecteur & "#"
                        sInspecteur = sInspecteur & lstPlanningUitvoerenDoor.CheckedItems.Item(j - 1).ToString
                    Next j
                    gsDefaultInspecteurWerk = sInspecteur
                Else
                    'invullen halen uit default
                End If

            Catch ex As Exception

            End Try
        Else
            sInspecteur = gsDefaultInspecteur
        End If
        ' An empty result from either branch, including one left by a caught error, falls back to
        ' gsDefaultInspecteur.
        If (sInspecteur = "") Then sInspecteur = gsDefaultInspecteur

        Return sInspecteur
    End Function

End Class

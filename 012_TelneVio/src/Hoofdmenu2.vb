' Gathers standard-text and configuration files into a fresh, timestamped work folder, packs them
' into CONFIG.ZIP and copies that archive into the server folder of one inspector menu item, or of
' every visible one. Control runs through a single click handler in fixed stages: files chosen by
' extension, files named in form data, fixed configuration file names, then files found while
' those names are handled (investigation plans, QR logos, ShowHide variants, lab offer files,
' marker symbols, own forms). Every stage writes into the same work folder sMapWork and adds copy
' failures to sMelding. Lab offer files may be refreshed over FTP or SFTP before they are
' collected. All exits, including early aborts, jump to the Opruimen label, which empties and
' removes the work folder and restores the form.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Data
Imports MySql.Data.MySqlClient
Imports IxdeRa.Module_LaboratoriumCommunicatie
Imports DalneRia.Module_LaboratoriumCommunicatieDetect
Imports RALVORIA.Barcode
Imports System.ComponentModel
Imports RALVORIA.General.Mappen
Imports RALVORIA.General.Bestanden
Imports RALVORIA.Asbestos.Versienummer
Imports RALVORIA.Asbestos.ConfiguratiebestandenOnderzoeksplan
Imports RALVORIA.Asbestos.Mappen
Imports RALVORIA.Asbestos.ConfiguratieOmgevingsvariabele
Imports RALVORIA.Asbestos.StandaardTeksten

Partial Public Class Hoofdmenu
    Inherits Form

#Region "Klaarzetten configuratiebestanden voor de Inspecteurs"

    ''' <summary>
    ''' Handles the Click of menu items mnKlaarzettenConfig1 to 35 and mnKlaarzettenConfigAlle. The
    ''' Text of the clicked item decides the target: an item's own text sends the archive to that
    ''' item's folder only, and a text equal to TEKST(3000) sends it to every item not marked
    ''' "###Hidden". The work is synchronous on the UI thread, with the form disabled while it runs.
    ''' </summary>
    Private Sub mnKlaarzettenConfig(sender As Object, e As EventArgs) Handles mnKlaarzettenConfig35.Click, mnKlaarzettenConfig9.Click, mnKlaarzettenConfig8.Click, mnKlaarzettenConfig7.Click, mnKlaarzettenConfig6.Click, mnKlaarzettenConfig5.Click, mnKlaarzettenConfig4.Click, mnKlaarzettenConfig34.Click, mnKlaarzettenConfig33.Click, mnKlaarzettenConfig32.Click, mnKlaarzettenConfig31.Click, mnKlaarzettenConfig30.Click, mnKlaarzettenConfig3.Click, mnKlaarzettenConfig29.Click, mnKlaarzettenConfig28.Click, mnKlaarzettenConfig27.Click, mnKlaarzettenConfig26.Click, mnKlaarzettenConfig25.Click, mnKlaarzettenConfig24.Click, mnKlaarzettenConfig23.Click, mnKlaarzettenConfig22.Click, mnKlaarzettenConfig21.Click, mnKlaarzettenConfig20.Click, mnKlaarzettenConfig2.Click, mnKlaarzettenConfig19.Click, mnKlaarzettenConfig18.Click, mnKlaarzettenConfig17.Click, mnKlaarzettenConfig16.Click, mnKlaarzettenConfig15.Click, mnKlaarzettenConfig14.Click, mnKlaarzettenConfig13.Click, mnKlaarzettenConfig12.Click, mnKlaarzettenConfig11.Click, mnKlaarzettenConfig10.Click, mnKlaarzettenConfig1.Click, mnKlaarzettenConfigAlle.Click

        Dim vrg As RALVORIA.General.Voortgang

        Dim sDirectory As String

        Dim sMelding As String = ""
        Dim tekstError As String = ""
        ' Settings file in the central configuration folder, read throughout the method:
        ' ExtraStandaardtekst and UitsluitenStandaardtekst for extensions,
        ' ExtraConfiguratiebestand and UitsluitenConfiguratiebestand for file names. Each list is
        ' read as numbered keys (Extensie1, Extensie2, ... or Bestand1, ...) up to the first empty
        ' value.
        Dim iniF As New iniFile(gsDirConfigCentraal & "UitwisselenConfiguratieProgrammaUpdates.ini")

        Dim sWaarde As String
        Dim sLaboratorium As String
        Dim mnItem As ToolStripMenuItem

        Dim aFiles() As FileInfo
        Dim di As DirectoryInfo
        Dim sDIR As String
        Dim i As Integer
        Dim sExt As String

        Dim bUitsluiten As Boolean

        Dim sMapWork As String
        Dim iResult As Integer


        ' The item is kept so its Text can be compared with the numbered menu items at the end;
        ' mnItem is reused as the loop variable there, which is why that text is copied to
        ' linktekst first.
        mnItem = CType(sender, ToolStripMenuItem)

        ' The folder name carries a 14-digit timestamp to the second, e.g. Temp_ followed by year,
        ' month, day, hour, minute and second. Two runs started in the same second would share one
        ' folder.
        sMapWork = gsDirConfigCentraal & "Temp_" & Format(Now, "yyyyMMddHHmmss") & "\"

        Try
            If Not System.IO.Directory.Exists(sMapWork) Then
                System.IO.Directory.CreateDirectory(sMapWork)
            End If
        Catch ex As Exception
            ' At this point vrg has not been created yet, so the Close and Dispose in the Try at
            ' the end of Opruimen raise an exception there and it is absorbed.
            MsgBox(TEKST(3002) & " '" & gsDirConfigCentraal & "'! " & TEKST(3003), MsgBoxStyle.Information, gsSoftwareNaam)
            GoTo Opruimen
        End Try


        vrg = New RALVORIA.General.Voortgang()
        ' DoEvents lets the progress window paint before the main form is disabled and the long,
        ' blocking work starts.
        vrg.ProgressFormShow(TEKST(3425), TEKST(3426))
        Application.DoEvents()

        System.Threading.Thread.Sleep(500)

        ' Disabling the form stops the user from starting a second run while this one is in
        ' progress; Opruimen re-enables it on every path.
        Me.Enabled = False
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        Application.UseWaitCursor = True

        System.Threading.Thread.Sleep(500)

        ' i walks the fixed extension list in the first pass and the fixed file-name list in the
        ' second pass; iExt counts the extra entries read from the settings file after the fixed
        ' cases run out.
        i = 0
        Dim iExt As Integer = 0

        ' First pass: cases 1 to 50 give fixed extensions, and from i = 51 onward Case Else reads
        ' ExtraStandaardtekst keys Extensie1, Extensie2 and so on. Example: with only
        ' Extensie1=XYZ present, i = 51 copies every *.XYZ file and i = 52 finds Extensie2 empty
        ' and leaves the loop.
        Do
            i = i + 1
            sExt = ""
            Select Case i
                Case 1
                    sExt = "AD0"
                Case 2
                    sExt = "ADB"
                Case 3
                    sExt = "AFW"
                Case 4
                    sExt = "ACL"
                Case 5
                    sExt = "BEP"
                Case 6
                    sExt = "BES"
                Case 7
                    sExt = "BW"
                Case 8
                    sExt = "MOT"
                Case 9
                    sExt = "OMS"
                Case 10
                    sExt = "OOP"
                Case 11
                    sExt = "OPM"
                Case 12
                    sExt = "RIS"
                Case 13
                    sExt = "SUR"
                Case 14
                    sExt = "SVO"
                Case 15
                    sExt = "TKG"
                Case 16
                    sExt = "UBR"
                Case 17
                    sExt = "AVO"
                Case 18
                    sExt = "AVL"
                Case 19
                    sExt = "GEV"
                Case 20
                    sExt = "AKT"
                Case 21
                    sExt = "ALT"
                Case 22
                    sExt = "DES"
                Case 23
                    sExt = "RNB"
                Case 24
                    sExt = "TOE"
                Case 25
                    sExt = "DID"
                Case 26
                    sExt = "VAL"
                Case 27
                    sExt = "DEA"
                Case 28
                    sExt = "CSM"
                Case 29
                    sExt = "EOD"
                Case 30
                    sExt = "ETB"
                Case 31
                    sExt = "ETU"
                Case 32
                    sExt = "SCE"
                Case 33
                    sExt = "TSH"
                Case 34
                    sExt = "VMT"
                Case 35
                    sExt = "CPO"
                Case 36
                    sExt = "CPT"
                Case 37
                    sExt = "DCP"
                Case 38
                    sExt = "DRT"
                Case 39
                    sExt = "RWT"
                Case 40
                    sExt = "SVT"
                Case 41
                    sExt = "VMA"
                Case 42
                    sExt = "WCS"
                Case 43
                    sExt = "ABG"
                Case 44
                    sExt = "PTT"
                Case 45
                    sExt = "EOR"
                Case 46
                    sExt = "AMA"
                Case 47
                    sExt = "OOS"
                Case 48
                    sExt = "RVW"
                Case 49
                    sExt = "SEO"
                Case 50
                    sExt = "ACLNEN2991"
                Case Else
                    iExt = iExt + 1
                    sWaarde = iniF.GetString("ExtraStandaardtekst", "Extensie" & iExt.ToString, "")
                    If sWaarde = "" Then
                        Exit Do
                    Else
                        sExt = sWaarde
                    End If
            End Select
            ' The fixed cases always set a value, so in practice this guard only fires through
            ' Case Else, which already exits on an empty value.
            If sExt = "" Then
                Exit Do
            End If

            ' Exclusion list: if the current extension equals, case-insensitively, any
            ' UitsluitenStandaardtekst ExtensieN value read before the first empty key, no file of
            ' that extension is copied from either folder. A gap in the numbering hides every key
            ' after it.
            bUitsluiten = False
            Dim iIndexUitsluiting As Integer = 0
            Do
                iIndexUitsluiting = iIndexUitsluiting + 1
                sWaarde = iniF.GetString("UitsluitenStandaardtekst", "Extensie" & iIndexUitsluiting.ToString, "")
                If sWaarde = "" Then Exit Do
                If sExt.ToLower = sWaarde.ToLower Then
                    bUitsluiten = True
                    Exit Do
                End If
            Loop

            If bUitsluiten = False Then

                Dim bError As Boolean = False

                ' The local folder gsDirConfig is searched before the central one. Because a name
                ' already present in the work folder is skipped, a local file wins over a central
                ' file with the same name.
                For i1 As Integer = 1 To 2

                    Select Case i1
                        Case 1
                            sDIR = gsDirConfig
                        Case 2
                            sDIR = gsDirConfigCentraal
                    End Select

                    ' GetDirectoryName on a path ending in a backslash returns that folder itself,
                    ' e.g. C:\Cfg\ gives C:\Cfg. The folder globals must therefore end with a
                    ' separator, as the string concatenations elsewhere in this method also
                    ' require.
                    sDirectory = System.IO.Path.GetDirectoryName(sDIR)
                    di = New DirectoryInfo(sDirectory)
                    Try
                        ' A failing GetFiles (missing folder, no access) is ignored, so an
                        ' unreadable folder simply contributes no files and raises no error
                        ' message.
                        aFiles = di.GetFiles("*." & sExt, System.IO.SearchOption.TopDirectoryOnly)
                    Catch ex As Exception
                    End Try

                    If Not IsNothing(aFiles) Then
                        If aFiles.Length > 0 Then
                            For n As Integer = 1 To aFiles.Length
                                ' Names starting with ~$ are skipped so such temporary files do
                                ' not end up in the archive.
                                If aFiles(n - 1).Name.ToLower.StartsWith("~$") = False Then
                                    If System.IO.File.Exists(sMapWork & aFiles(n - 1).Name) Then
                                    Else
                                        Try
                                            ' Copy is called without overwrite, but the Exists
                                            ' check above already filters duplicates, so an
                                            ' exception here means a real copy failure; that marks
                                            ' the whole extension in sMelding.
                                            System.IO.File.Copy(aFiles(n - 1).FullName, sMapWork & aFiles(n - 1).Name)
                                        Catch ex As Exception
                                            bError = True
                                        End Try
                                        Try
                                            ' Clearing read-only and other attributes lets the
                                            ' Delete calls in Opruimen remove the copy later;
                                            ' File.Delete fails on read-only files.
                                            System.IO.File.SetAttributes(sMapWork & aFiles(n - 1).Name, FileAttributes.Normal)
                                        Catch ex As Exception
                                        End Try

                                    End If
                                End If
                            Next
                        End If
                    End If

                Next

                ' One line per failing extension is added, as three spaces, >, two spaces,
                ' TEKST(3007) and the extension. The collected lines are shown only after the
                ' archive has been delivered to at least one target.
                If bError = True Then
                    If sMelding <> "" Then
                        sMelding = sMelding & vbCrLf
                    End If
                    sMelding = sMelding & "" & "   >  " & TEKST(3007) & " " & sExt
                End If

            End If

        Loop

        ' Extensions named in form data: fields 20 and 21 of every data record of every form are
        ' collected into a pipe-delimited set that starts and ends with a pipe.
        If giNrFormulierData > 0 Then
            Dim sExtraConfig As String = "|"
            For iFormulier As Integer = 1 To giNrFormulierData
                If gsFormulierData(iFormulier).nrData > 0 Then
                    For j As Integer = 1 To gsFormulierData(iFormulier).nrData
                        sWaarde = gsRALVORIAGeneral.GetField(gsFormulierData(iFormulier).Data(j), 20)
                        If sWaarde <> "" Then
                            ' The duplicate check searches for the value wrapped in pipes in the
                            ' lower-cased set. Example: with the set |pdf|, a later value PDF is
                            ' found as |pdf| and not added again, while pd is not mistaken for a
                            ' match because of the surrounding pipes.
                            If sExtraConfig.ToLower.IndexOf("|" & sWaarde.ToLower & "|") < 0 Then
                                sExtraConfig = sExtraConfig & sWaarde & "|"
                            End If
                        End If
                        sWaarde = gsRALVORIAGeneral.GetField(gsFormulierData(iFormulier).Data(j), 21)
                        If sWaarde <> "" Then
                            If sExtraConfig.ToLower.IndexOf("|" & sWaarde.ToLower & "|") < 0 Then
                                sExtraConfig = sExtraConfig & sWaarde & "|"
                            End If
                        End If
                    Next
                End If
            Next
            ' A set still equal to a single pipe means no form supplied any extension, so this
            ' pass is skipped.
            If sExtraConfig <> "|" Then
                Dim iIndex As Integer = 0
                ' Dropping the leading pipe leaves e.g. pdf|xml|, whose fields are read one by one
                ' by index until GetField returns an empty value.
                sExtraConfig = sExtraConfig.Substring(1)
                Do
                    iIndex = iIndex + 1
                    sExt = gsRALVORIAGeneral.GetField(sExtraConfig, iIndex)
                    ' Form data may hold either a bare extension or a mask; *.pdf becomes pdf so
                    ' the search pattern below is *.pdf in both cases.
                    If sExt.StartsWith("*.") Then
                        sExt = sExt.Substring(2)
                    End If
                    If sExt = "" Then
                        Exit Do
                    End If

                    Dim bError As Boolean = False

                    ' Unlike the first pass, these extensions are taken from the central folder
                    ' only; files already present in the work folder are again left as they are.
                    sDIR = gsDirConfigCentraal
                    sDirectory = System.IO.Path.GetDirectoryName(sDIR)
                    di = New DirectoryInfo(sDirectory)
                    Try
                        aFiles = di.GetFiles("*." & sExt, System.IO.SearchOption.TopDirectoryOnly)
                    Catch ex As Exception
                    End Try

                    If Not IsNothing(aFiles) Then
                        If aFiles.Length > 0 Then
                            For n As Integer = 1 To aFiles.Length
                                If aFiles(n - 1).Name.ToLower.StartsWith("~$") = False Then
                                    If System.IO.File.Exists(sMapWork & aFiles(n - 1).Name) Then
                                    Else
                                        Try
                                            System.IO.File.Copy(aFiles(n - 1).FullName, sMapWork & aFiles(n - 1).Name)
                                        Catch ex As Exception
                                            bError = True
                                        End Try
                                        Try
                                            System.IO.File.SetAttributes(sMapWork & aFiles(n - 1).Name, FileAttributes.Normal)
                                        Catch ex As Exception
                                        End Try

                                    End If
                                End If
                            Next
                        End If
                    End If

                    ' Failures in this pass are reported in the same way and in the same sMelding
                    ' list as those of the first pass.
                    If bError = True Then
                        If sMelding <> "" Then
                            sMelding = sMelding & vbCrLf
                        End If
                        sMelding = sMelding & "" & "   >  " & TEKST(3007) & " " & sExt
                    End If

                Loop
            End If
        End If

        vrg.ProgressFormChange(TEKST(3425), TEKST(3427))
        System.Threading.Thread.Sleep(500)

        i = 0
        iExt = 0

        ' List of extra file names found while handling fixed cases; it is used 1-based, so
        ' element 0 stays unused and each new name grows the array by one with ReDim Preserve.
        ' Case Else of the second loop drains it before the ExtraConfiguratiebestand entries.
        Dim iAantalFilesInvPlan As Integer = 0
        Dim sFilesInvPlan() As String

        ReDim sFilesInvPlan(iAantalFilesInvPlan)

        ' Each investigation plan can name up to 12 files; n selects one property per step. A name
        ' is queued only if it exists relative to the central folder, so empty, Nothing or missing
        ' names are dropped silently.
        If giNrInvestigationPlans > 0 Then
            For iPlan As Integer = 1 To giNrInvestigationPlans
                For n As Integer = 1 To 12

                    If n = 1 Then
                        sDIR = gsInvestigationPlan(iPlan).ShowHide

                    ElseIf n = 2 Then
                        sDIR = gsInvestigationPlan(iPlan).ShowHideRapportage

                    ElseIf n = 3 Then
                        sDIR = gsInvestigationPlan(iPlan).TranslationINV

                    ElseIf n = 4 Then
                        sDIR = gsInvestigationPlan(iPlan).TranslationRAP

                    ElseIf n = 5 Then
                        sDIR = gsInvestigationPlan(iPlan).TranslationRAPMOD

                    ElseIf n = 6 Then
                        sDIR = gsInvestigationPlan(iPlan).ReikwijdteFile

                    ElseIf n = 7 Then
                        sDIR = gsInvestigationPlan(iPlan).AanleidingFile

                    ElseIf n = 8 Then
                        sDIR = gsInvestigationPlan(iPlan).TypeVelsaviaFile

                    ElseIf n = 9 Then
                        sDIR = gsInvestigationPlan(iPlan).SoortVelsaviaFile

                    ElseIf n = 10 Then
                        sDIR = gsInvestigationPlan(iPlan).OppervlakteStructuurFile

                    ElseIf n = 11 Then
                        sDIR = gsInvestigationPlan(iPlan).OppervlakteConditieFile

                    ElseIf n = 12 Then
                        sDIR = gsInvestigationPlan(iPlan).ShowDocumentAtProjectStartup

                    End If

                    ' IsNothing comes first because a property may be Nothing; the empty-string
                    ' test then drops names that are set but blank.
                    If Not IsNothing(sDIR) Then
                        If sDIR <> "" Then
                            If System.IO.File.Exists(gsDirConfigCentraal & sDIR) Then
                                iAantalFilesInvPlan = iAantalFilesInvPlan + 1
                                ReDim Preserve sFilesInvPlan(iAantalFilesInvPlan)
                                sFilesInvPlan(iAantalFilesInvPlan) = sDIR
                            End If
                        End If
                    End If

                Next
            Next
        End If

        ' Second pass: cases 1 to 83 give fixed file names, some of which also queue related
        ' files. From i = 84 Case Else first hands out the queued names one per iteration and then
        ' reads ExtraConfiguratiebestand keys Bestand1, Bestand2 and so on until an empty one ends
        ' the loop.
        Do

            i = i + 1
            sExt = ""

            Select Case i

                Case 1
                    sExt = "ConfigAlgemeen.ini"
                    ' ConfigAlgemeen.ini is copied itself, and it is also read to queue the
                    ' document shown at project start and the logo file of each QR code section.
                    Dim iniF2 As New iniFile(gsDirConfigCentraal & "ConfigAlgemeen.ini")

                    sDIR = iniF2.GetAppSetting("ShowDocumentAtProjectStartup", "file", "")
                    If Not String.IsNullOrEmpty(sDIR) Then
                        If System.IO.File.Exists(gsDirConfigCentraal & sDIR) Then
                            iAantalFilesInvPlan = iAantalFilesInvPlan + 1
                            ReDim Preserve sFilesInvPlan(iAantalFilesInvPlan)
                            sFilesInvPlan(iAantalFilesInvPlan) = sDIR
                        End If
                    End If

                    Dim iIndexQR As Integer = 0
                    Dim sOmschrijving As String

                    ' QR sections QRCode1, QRCode2, ... are read until one has an empty
                    ' Description; a section with a description but no existing logo file adds
                    ' nothing and the loop goes on.
                    Do

                        iIndexQR = iIndexQR + 1

                        sOmschrijving = iniF2.GetAppSetting("QRCode" & iIndexQR.ToString, "Description", "")
                        If sOmschrijving = "" Then
                            Exit Do
                        End If

                        sDIR = iniF2.GetAppSetting("QRCode" & iIndexQR.ToString, "LogoFile", "")
                        If Not String.IsNullOrEmpty(sDIR) Then
                            If System.IO.File.Exists(gsDirConfigCentraal & sDIR) Then
                                iAantalFilesInvPlan = iAantalFilesInvPlan + 1
                                ReDim Preserve sFilesInvPlan(iAantalFilesInvPlan)
                                sFilesInvPlan(iAantalFilesInvPlan) = sDIR
                            End If
                        End If

                    Loop

                Case 2
                    sExt = "ASBESTPS.DAT"

                Case 3
                    sExt = "ASBESTSC.LST"

                Case 4
                    sExt = "ASBESTTO.LST"

                Case 5
                    sExt = "RISICOOPT.DAT"

                Case 6
                    sExt = "AANVRUBR.DAT"

                Case 7
                    sExt = "ASBESTOP.DAT"

                Case 8
                    sExt = "DeskResearchItemsType.ini"

                ' Cases 8 and 9 name the same file, so it is copied twice; the second copy
                ' replaces the first in the work folder through the delete-then-copy step below.
                Case 9
                    sExt = "DeskResearchItemsType.ini"

                Case 10
                    sExt = "ShowHide.ini"

                    ' Besides ShowHide.ini itself, every ShowHide_*.ini variant in the central
                    ' folder is queued by name. The underscore keeps ShowHideRapportage_*.ini
                    ' files out of this mask; case 11 collects those.
                    sDirectory = System.IO.Path.GetDirectoryName(gsDirConfigCentraal)
                    di = New DirectoryInfo(sDirectory)

                    Dim aFiles1() As FileInfo
                    Try
                        aFiles1 = di.GetFiles("ShowHide_*.ini", System.IO.SearchOption.TopDirectoryOnly)
                    Catch ex As Exception
                    End Try

                    ' GetFiles returns only existing entries, so the Exists check adds nothing
                    ' beyond keeping the queue to files that are still present.
                    If Not IsNothing(aFiles1) Then
                        If aFiles1.Length > 0 Then
                            For u As Integer = 0 To aFiles1.Length - 1
                                If Not IsNothing(aFiles1(u)) Then
                                    If aFiles1(u).Name.ToString <> "" Then
                                        If System.IO.File.Exists(aFiles1(u).FullName) Then
                                            iAantalFilesInvPlan = iAantalFilesInvPlan + 1
                                            ReDim Preserve sFilesInvPlan(iAantalFilesInvPlan)
                                            sFilesInvPlan(iAantalFilesInvPlan) = aFiles1(u).Name
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    End If

                Case 11
                    sExt = "ShowHideRapportage.ini"

                    sDirectory = System.IO.Path.GetDirectoryName(gsDirConfigCentraal)
                    di = New DirectoryInfo(sDirectory)

                    Dim aFiles1() As FileInfo
                    Try
                        aFiles1 = di.GetFiles("ShowHideRapportage_*.ini", System.IO.SearchOption.TopDirectoryOnly)
                    Catch ex As Exception
                    End Try

                    If Not IsNothing(aFiles1) Then
                        If aFiles1.Length > 0 Then
                            For u As Integer = 0 To aFiles1.Length - 1
                                If Not IsNothing(aFiles1(u)) Then
                                    If aFiles1(u).Name.ToString <> "" Then
                                        If System.IO.File.Exists(aFiles1(u).FullName) Then
                                            iAantalFilesInvPlan = iAantalFilesInvPlan + 1
                                            ReDim Preserve sFilesInvPlan(iAantalFilesInvPlan)
                                            sFilesInvPlan(iAantalFilesInvPlan) = aFiles1(u).Name
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    End If

                Case 12
                    sExt = "ITEMS.DAT"

                Case 13
                    sExt = "Aanleiding.DAT"

                Case 14
                    sExt = "AfmetingenRuimte.dat"

                Case 15
                    sExt = "VelsaviaVermoedReden.DAT"

                Case 16
                    sExt = "BEREIK.DAT"

                Case 17
                    sExt = "BEVEST.DAT"

                Case 18
                    sExt = "BRONNEN.DAT"

                Case 19
                    sExt = "Fases.dat"

                Case 20
                    sExt = "FunctieBron.dat"

                Case 21
                    sExt = "GebouwTypeObject.dat"

                Case 22
                    sExt = "HOOFDGR.DAT"

                Case 23
                    sExt = "HoeveelheidMateriaalBron.dat"

                Case 24
                    sExt = "HoeveelheidEenheid.dat"

                Case 25
                    sExt = "INSPECTEURS.DAT"

                Case 26
                    sExt = "Kelder.dat"

                Case 27
                    sExt = "MonsterMateriaal.DAT"

                Case 28
                    sExt = "MonsterVerpakkingsMateriaal.dat"

                Case 29
                    sExt = "OppervlakteConditie.dat"

                Case 30
                    sExt = "OppervlakteStructuur.dat"

                Case 31
                    sExt = "REDENEN.DAT"

                Case 32
                    sExt = "SANURG.DAT"

                Case 33
                    sExt = "SoortVelsavia.dat"

                Case 34
                    sExt = "StandaardNamenBronToevoegen.dat"

                Case 35
                    sExt = "StandaardNamenRuimteToevoegen.dat"

                Case 36
                    sExt = "TYPEASB.DAT"

                Case 37
                    sExt = "TechnischeRuimte.dat"

                Case 38
                    sExt = "UitsluitingenBeperkingenBetreft.DAT"

                Case 39
                    sExt = "UitsluitingenBeperkingenVoorkomenMateriaal.DAT"

                Case 40
                    sExt = "VervolgAanpak.DAT"

                Case 41
                    sExt = "VerwijderMethode.dat"

                Case 42
                    sExt = "Zolder.dat"

                Case 43
                    sExt = "RapportStatus.dat"
                Case 44
                    sExt = "UITVOERDERSSCA.DAT"

                Case 45
                    sExt = "ConfigAutoNummering.ini"

                Case 46
                    sExt = "PotentieelRisicovolMaatregelen.dat"

                Case 47
                    sExt = "TweedeLezer.dat"

                Case 48
                    sExt = "FactuurPrijsPerEenheid.dat"

                Case 49
                    sExt = "FactuurEenheid.dat"

                Case 50
                    sExt = "FactuurOmschrijving.dat"

                Case 51
                    sExt = "VerdiepingBron.dat"

                Case 52
                    sExt = "VerdiepingRuimte.dat"

                Case 53
                    sExt = "DoelVanHetOnderzoek.dat"

                Case 54
                    sExt = "ShowHideEindcontrole.ini"

                Case 55
                    sExt = "Weeromstandigheden.dat"

                Case 56
                    sExt = "WWNULEC0.8"

                Case 57
                    sExt = "WWNULRP0.8"

                Case 58
                    sExt = "MIRAS.DOT"

                Case 59
                    sExt = "LaboratoriumLogin.ini"

                    ' Lab offer files are only looked at when a LaboratoriumLogin.ini exists in
                    ' either folder; the local copy of that file is preferred when both exist.
                    If System.IO.File.Exists(gsDirConfigCentraal & "LaboratoriumLogin.ini") Or System.IO.File.Exists(gsDirConfig & "LaboratoriumLogin.ini") Then

                        vrg.ProgressFormChange(TEKST(3425), TEKST(3428))
                        System.Threading.Thread.Sleep(500)

                        Dim iniF2 As iniFile

                        If System.IO.File.Exists(gsDirConfig & "LaboratoriumLogin.ini") Then
                            iniF2 = New iniFile(gsDirConfig & "LaboratoriumLogin.ini")
                        Else
                            iniF2 = New iniFile(gsDirConfigCentraal & "LaboratoriumLogin.ini")
                        End If

                        Dim iIndexLogin As Integer = 0

                        ' Lab sections Laboratorium1, Laboratorium2, ... are read until one has an
                        ' empty Naam. Sections with DetectLaboratorium set to 1 are skipped
                        ' completely: no download and no offer file queued.
                        Do

                            iIndexLogin = iIndexLogin + 1

                            sLaboratorium = iniF2.GetString("Laboratorium" & iIndexLogin.ToString, "Naam", "")
                            If sLaboratorium = "" Then
                                Exit Do
                            End If

                            Dim sAanbodbestand As String = iniF2.GetString("Laboratorium" & iIndexLogin.ToString, "Aanbodbestand", "")
                            Dim sdetectLab As String = iniF2.GetString("Laboratorium" & iIndexLogin.ToString, "DetectLaboratorium", "0")
                            Dim strCommunicatieMethode As String = iniF2.GetString("Laboratorium" & iIndexLogin.ToString, "CommunicatieMethode", "1")

                            If sdetectLab <> "1" Then

                                ' FTP ("1") and SFTP ("2") labs, as the lab configuration stores them.
                                If strCommunicatieMethode = "1" Or strCommunicatieMethode = "2" Then

                                    Dim ftppathAanbodbestand As String = iniF2.GetString("Laboratorium" & iIndexLogin.ToString, "FTPPath", "")
                                    Dim ftpuserAanbodbestand As String = iniF2.GetString("Laboratorium" & iIndexLogin.ToString, "FTPUser", "")
                                    Dim ftppwdAanbodbestand As String = iniF2.GetString("Laboratorium" & iIndexLogin.ToString, "FTPPassword", "")
                                    Dim ftpfingerprintAanbodbestand As String = iniF2.GetString("Laboratorium" & iIndexLogin.ToString, "FTPFingerprint", "")
                                    Dim ftpcommmethode As String = iniF2.GetString("Laboratorium" & iIndexLogin.ToString, "CommunicatieMethode", "1")
                                    Dim ftpadduserpath As String = iniF2.GetString("Laboratorium" & iIndexLogin.ToString, "FTPAddUserToPath", "0")

                                    ' A stored password is decrypted first; when decryption
                                    ' returns ERROR the stored text is used as it is, so both
                                    ' encrypted and plain values work.
                                    Dim sWachtwoord As String = ftppwdAanbodbestand
                                    If sWachtwoord <> "" Then
                                        Dim stekst As String = sWachtwoord
                                        InitialiseerKeyEnIV("ENCRYPTION_KEY_PLACEHOLDER")
                                        sWachtwoord = Trim(OntsleutelTekst(sWachtwoord))
                                        If sWachtwoord = "ERROR" Then
                                            sWachtwoord = stekst
                                        End If
                                        ftppwdAanbodbestand = sWachtwoord
                                    End If

                                    ' A download is only attempted when path, user and password
                                    ' are all present; without them the lab's existing offer file
                                    ' is still queued below.
                                    If ftppathAanbodbestand <> "" And ftpuserAanbodbestand <> "" And ftppwdAanbodbestand <> "" Then

                                        vrg.ProgressFormChange(TEKST(3425), TEKST(3429) & " " & sLaboratorium)

                                        Dim loAanbodBestand As New IxdeRa.Aanbodbestand
                                        With loAanbodBestand
                                            Try
                                                .Laboratoriumnaam = sLaboratorium
                                                .DirConfigCentraal = gsDirConfigCentraal
                                                ' Both folder properties are set to the central
                                                ' folder, while the offer file name is passed
                                                ' through RemovePath before use.
                                                .DirConfig = gsDirConfigCentraal

                                                Dim strAanbodbestand As String = iniF2.GetString("Laboratorium" & iIndexLogin.ToString, "Aanbodbestand", "")
                                                .AanbodBestand = gsRALVORIAAlgemeen.RemovePath(strAanbodbestand)
                                                strAanbodbestand = iniF2.GetString("Laboratorium" & iIndexLogin.ToString, "AanbodbestandDateTimeStamp", "")
                                                .AanbodBestandDateTimeStamp = strAanbodbestand

                                                .FTPServer = ftppathAanbodbestand
                                                .FTPUser = ftpuserAanbodbestand
                                                .FTPPassword = ftppwdAanbodbestand
                                                .FTPFingerprint = ftpfingerprintAanbodbestand
                                                ' The offer file goes over SFTP as technique "winscp".
                                                .FTPTechnique = If(ftpcommmethode = "2", "winscp", "FTP")
                                                .FTPAddUserNameToPath = ftpadduserpath


                                                ' With CHECK, a NODOWNLOAD result leaves the
                                                ' settings untouched, and OK writes the timestamp
                                                ' now held by the object back to the login file that
                                                ' was opened (local or central). Any other result,
                                                ' or an exception, is ignored so one failing lab
                                                ' does not stop the others.
                                                Dim sResultaat As String = loAanbodBestand.HaalAanbodBestandOp("CHECK")
                                                If sResultaat = "NODOWNLOAD" Then
                                                Else
                                                    If sResultaat = "OK" Then
                                                        iniF2.WriteString("Laboratorium" & iIndexLogin.ToString, "AanbodbestandDateTimeStamp", .AanbodBestandDateTimeStamp)
                                                    Else

                                                    End If

                                                End If

                                            Catch ex As Exception

                                            End Try

                                        End With

                                        ' The progress text is set back to the general lab message
                                        ' after each lab download so the next lab starts from the
                                        ' same display.
                                        vrg.ProgressFormChange(TEKST(3425), TEKST(3428))
                                        System.Threading.Thread.Sleep(500)

                                    End If

                                End If

                                ' The offer file is queued whenever it exists in the central
                                ' folder, whether or not a download was attempted or succeeded.
                                If sAanbodbestand <> "" Then
                                    If System.IO.File.Exists(gsDirConfigCentraal & sAanbodbestand) Then
                                        iAantalFilesInvPlan = iAantalFilesInvPlan + 1
                                        ReDim Preserve sFilesInvPlan(iAantalFilesInvPlan)
                                        sFilesInvPlan(iAantalFilesInvPlan) = sAanbodbestand
                                    End If
                                End If

                            End If

                        Loop

                        ' After all labs the progress text returns to the one used for the second
                        ' pass as a whole.
                        vrg.ProgressFormChange(TEKST(3425), TEKST(3427))
                        System.Threading.Thread.Sleep(500)

                    End If

                Case 60
                    sExt = "OnderzoeksOpzet.INI"

                Case 61
                    sExt = "UitsluitingenBeperkingenNaderOnderzoek.DAT"

                Case 62
                    sExt = "ApeX_2.0.XSD"

                ' Every eigenformulier_*.ini in the central folder is queued by name; this case
                ' has no fixed file of its own.
                Case 63

                    sDirectory = System.IO.Path.GetDirectoryName(gsDirConfigCentraal)
                    di = New DirectoryInfo(sDirectory)

                    Dim aFiles1() As FileInfo
                    Try
                        aFiles1 = di.GetFiles("eigenformulier_*.ini", System.IO.SearchOption.TopDirectoryOnly)
                    Catch ex As Exception
                    End Try

                    If Not IsNothing(aFiles1) Then
                        If aFiles1.Length > 0 Then
                            For u As Integer = 0 To aFiles1.Length - 1
                                If Not IsNothing(aFiles1(u)) Then
                                    If aFiles1(u).Name.ToString <> "" Then
                                        If System.IO.File.Exists(aFiles1(u).FullName) Then
                                            iAantalFilesInvPlan = iAantalFilesInvPlan + 1
                                            ReDim Preserve sFilesInvPlan(iAantalFilesInvPlan)
                                            sFilesInvPlan(iAantalFilesInvPlan) = aFiles1(u).Name
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    End If

                    ' sExt must not stay empty or the check after the Select would end the loop
                    ' early; with the name XXXX the copy step finds no such file and copies
                    ' nothing.
                    sExt = "XXXX"

                Case 64
                    sExt = "TypeVelsavia.DAT"

                Case 65
                    sExt = "Geschiktheid.DAT"

                Case 66
                    sExt = "MileStones.INI"

                Case 67
                    sExt = "ApeX_2.1.XSD"

                Case 68
                    sExt = "RALVORIA script Rapport Opmaak.ini"

                Case 69
                    sExt = "RALVORIA Graphics Marker.ini"

                    ' The marker ini is read only if it exists centrally. Its Symbols section
                    ' lists File1, FileOn1, File2, ... and the loop stops only when both keys of
                    ' one index are empty, so either one of a pair may be missing.
                    If System.IO.File.Exists(gsDirConfigCentraal & sExt) Then

                        Dim iniF2 As New iniFile(gsDirConfigCentraal & sExt)
                        Dim iIndexGCSGM As Integer = 0
                        Dim sBestand As String
                        Dim sBestandAan As String

                        Do

                            iIndexGCSGM = iIndexGCSGM + 1

                            sBestand = iniF2.GetString("Symbols", "File" & iIndexGCSGM.ToString, "")
                            sBestandAan = iniF2.GetString("Symbols", "FileOn" & iIndexGCSGM.ToString, "")

                            If sBestand = "" And sBestandAan = "" Then
                                Exit Do
                            End If

                            If sBestand <> "" Then
                                If System.IO.File.Exists(gsDirConfigCentraal & sBestand) Then
                                    iAantalFilesInvPlan = iAantalFilesInvPlan + 1
                                    ReDim Preserve sFilesInvPlan(iAantalFilesInvPlan)
                                    sFilesInvPlan(iAantalFilesInvPlan) = sBestand
                                End If
                            End If

                            If sBestandAan <> "" Then
                                If System.IO.File.Exists(gsDirConfigCentraal & sBestandAan) Then
                                    iAantalFilesInvPlan = iAantalFilesInvPlan + 1
                                    ReDim Preserve sFilesInvPlan(iAantalFilesInvPlan)
                                    sFilesInvPlan(iAantalFilesInvPlan) = sBestandAan
                                End If
                            End If

                        Loop

                    End If

                Case 70
                    sExt = "TaldaTo_Velsavia_Inventarisatie_translation.dat"

                Case 71
                    sExt = "LogoFileQRCode.jpg"

                Case 72
                    sExt = "MonsterPlaatsomschrijving.dat"

                Case 73
                    sExt = "MonsterPompnummer.dat"

                Case 74
                    sExt = "MonsterInstrument.dat"

                Case 75
                    sExt = "MonsterFiltertype.dat"

                Case 76

                    sDirectory = System.IO.Path.GetDirectoryName(gsDirConfigCentraal)
                    di = New DirectoryInfo(sDirectory)

                    Dim aFiles1() As FileInfo
                    Try
                        ' Every ALXML-O_*.XSD in the central folder is queued by name, and sExt is
                        ' again set to XXXX below to keep the loop running.
                        aFiles1 = di.GetFiles("ALXML-O_*.XSD", System.IO.SearchOption.TopDirectoryOnly)
                    Catch ex As Exception
                    End Try

                    If Not IsNothing(aFiles1) Then
                        If aFiles1.Length > 0 Then
                            For u As Integer = 0 To aFiles1.Length - 1
                                If Not IsNothing(aFiles1(u)) Then
                                    If aFiles1(u).Name.ToString <> "" Then
                                        If System.IO.File.Exists(aFiles1(u).FullName) Then
                                            iAantalFilesInvPlan = iAantalFilesInvPlan + 1
                                            ReDim Preserve sFilesInvPlan(iAantalFilesInvPlan)
                                            sFilesInvPlan(iAantalFilesInvPlan) = aFiles1(u).Name
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    End If

                    sExt = "XXXX"

                Case 77
                    sExt = "AnalysesFilter.ini"

                Case 78
                    sExt = "Smart.ini"

                Case 79
                    sExt = "SMART_Productspecifications.XSD"

                Case 80
                    sExt = "ProjectDetailsSchermRap.ini"

                Case 81
                    sExt = "ProjectDetailsSchermINV.ini"

                Case 82
                    sExt = "Standaardbronnen_Standaard bronnen.dat"

                Case 83
                    sExt = "StandaardbronnenCategorieen_Standaard bronnen.dat"

                Case Else

                    ' The queue is drained one name per iteration: the first non-empty entry is
                    ' taken and blanked, and Exit Select skips the settings lookup so iExt is not
                    ' advanced. Example: with two queued names, i = 84 and 85 copy them and i = 86
                    ' reads Bestand1.
                    If iAantalFilesInvPlan > 0 Then
                        For n As Integer = 1 To iAantalFilesInvPlan
                            If sFilesInvPlan(n) <> "" Then
                                sExt = sFilesInvPlan(n)
                                sFilesInvPlan(n) = ""
                                Exit Select
                            End If
                        Next
                    End If

                    ' Only when the queue is empty are extra names read from
                    ' ExtraConfiguratiebestand; the first empty BestandN value ends the second
                    ' pass.
                    iExt = iExt + 1
                    sWaarde = iniF.GetString("ExtraConfiguratiebestand", "Bestand" & iExt.ToString, "")
                    If sWaarde = "" Then
                        Exit Do
                    Else
                        sExt = sWaarde
                    End If
            End Select

            If sExt = "" Then
                Exit Do
            End If

            ' The exclusion list UitsluitenConfiguratiebestand applies to fixed, queued and extra
            ' names alike, compared case-insensitively and read up to the first empty key.
            bUitsluiten = False
            Dim iIndexUitsluiting As Integer = 0
            Do
                iIndexUitsluiting = iIndexUitsluiting + 1
                sWaarde = iniF.GetString("UitsluitenConfiguratiebestand", "Bestand" & iIndexUitsluiting.ToString, "")
                If sWaarde = "" Then Exit Do
                If sExt.ToLower = sWaarde.ToLower Then
                    bUitsluiten = True
                    Exit Do
                End If
            Loop

            If bUitsluiten = False Then

                Dim bError As Boolean = False

                ' Here the central folder comes first and the local folder second, and each copy
                ' first deletes and then overwrites, so a local file again ends up in the work
                ' folder when both exist. Example: ITEMS.DAT in both folders leaves the local
                ' version.
                For i1 As Integer = 1 To 2

                    Select Case i1
                        Case 1
                            sDIR = gsDirConfigCentraal
                        Case 2
                            sDIR = gsDirConfig
                    End Select


                    ' A name missing from a folder is simply skipped; only a failing Copy call
                    ' marks the name in sMelding.
                    If System.IO.File.Exists(sDIR & sExt) Then

                        Try
                            If System.IO.File.Exists(sMapWork & sExt) Then
                                System.IO.File.Delete(sMapWork & sExt)
                            End If
                        Catch ex As Exception
                        End Try

                        Try
                            System.IO.File.Copy(sDIR & sExt, sMapWork & sExt, True)
                        Catch ex As Exception
                            bError = True
                        End Try

                        Try
                            System.IO.File.SetAttributes(sMapWork & sExt, FileAttributes.Normal)
                        Catch ex As Exception
                        End Try

                    End If

                Next

                If bError = True Then
                    If sMelding <> "" Then
                        sMelding = sMelding & vbCrLf
                    End If
                    sMelding = sMelding & "" & "   >  " & TEKST(3006) & " " & sExt
                End If

            End If

        Loop

        System.Threading.Thread.Sleep(500)

        ' If the work folder cannot be listed or holds no files, nothing would go into the
        ' archive, so the run stops with TEKST(3004) and cleans up.
        sDirectory = System.IO.Path.GetDirectoryName(sMapWork)
        di = New DirectoryInfo(sDirectory)
        Try
            aFiles = di.GetFiles("*.*", System.IO.SearchOption.TopDirectoryOnly)
        Catch ex As Exception
        End Try

        If IsNothing(aFiles) Then
            MsgBox(TEKST(3004), MsgBoxStyle.Information, gsSoftwareNaam)
            GoTo Opruimen

        ElseIf aFiles.Length = 0 Then
            MsgBox(TEKST(3004), MsgBoxStyle.Information, gsSoftwareNaam)
            GoTo Opruimen

        End If

        ' The file list is taken before CONFIG.ZIP (the name the receiving wizard looks for) is
        ' created in the same folder, so the archive never includes itself.
        Dim strFilesZIP() As String = Directory.GetFiles(sMapWork, "*.*")

        Dim strBestandZIP As String = sMapWork & "CONFIG.ZIP"

        Dim transfer As New WizardCommuniceren
        ' iResult is set by the Zip call; a value of 1 aborts with TEKST(3005) and any other value
        ' continues to distribution.
        transfer.Zip(strBestandZIP, strFilesZIP, iResult)
        Try
            transfer.Dispose()
            transfer = Nothing
        Catch ex As Exception
        End Try

        If iResult = 1 Then
            MsgBox(TEKST(3005), MsgBoxStyle.Information, gsSoftwareNaam)
            GoTo Opruimen
        End If

        Dim linktekst As String = mnItem.Text.ToLower
        Dim succes As Boolean = False
        Dim errortekst As String = ""

        ' Only items 1 to 35 are checked; the Alle item itself is never a target. An item
        ' qualifies when its text matches the clicked item's text, or for every visible item when
        ' the clicked text equals TEKST(3000).
        For iMenu As Integer = 1 To 35

            Select Case iMenu
                Case 1
                    mnItem = mnKlaarzettenConfig1
                Case 2
                    mnItem = mnKlaarzettenConfig2
                Case 3
                    mnItem = mnKlaarzettenConfig3
                Case 4
                    mnItem = mnKlaarzettenConfig4
                Case 5
                    mnItem = mnKlaarzettenConfig5
                Case 6
                    mnItem = mnKlaarzettenConfig6
                Case 7
                    mnItem = mnKlaarzettenConfig7
                Case 8
                    mnItem = mnKlaarzettenConfig8
                Case 9
                    mnItem = mnKlaarzettenConfig9
                Case 10
                    mnItem = mnKlaarzettenConfig10
                Case 11
                    mnItem = mnKlaarzettenConfig11
                Case 12
                    mnItem = mnKlaarzettenConfig12
                Case 13
                    mnItem = mnKlaarzettenConfig13
                Case 14
                    mnItem = mnKlaarzettenConfig14
                Case 15
                    mnItem = mnKlaarzettenConfig15
                Case 16
                    mnItem = mnKlaarzettenConfig16
                Case 17
                    mnItem = mnKlaarzettenConfig17
                Case 18
                    mnItem = mnKlaarzettenConfig18
                Case 19
                    mnItem = mnKlaarzettenConfig19
                Case 20
                    mnItem = mnKlaarzettenConfig20
                Case 21
                    mnItem = mnKlaarzettenConfig21
                Case 22
                    mnItem = mnKlaarzettenConfig22
                Case 23
                    mnItem = mnKlaarzettenConfig23
                Case 24
                    mnItem = mnKlaarzettenConfig24
                Case 25
                    mnItem = mnKlaarzettenConfig25
                Case 26
                    mnItem = mnKlaarzettenConfig26
                Case 27
                    mnItem = mnKlaarzettenConfig27
                Case 28
                    mnItem = mnKlaarzettenConfig28
                Case 29
                    mnItem = mnKlaarzettenConfig29
                Case 30
                    mnItem = mnKlaarzettenConfig30
                Case 31
                    mnItem = mnKlaarzettenConfig31
                Case 32
                    mnItem = mnKlaarzettenConfig32
                Case 33
                    mnItem = mnKlaarzettenConfig33
                Case 34
                    mnItem = mnKlaarzettenConfig34
                Case 35
                    mnItem = mnKlaarzettenConfig35
            End Select

            ' Items whose text is ###Hidden are never targets, not even when the clicked text
            ' equals TEKST(3000).
            If mnItem.Text.ToLower <> "###Hidden".ToLower Then

                If mnItem.Text.ToLower = linktekst OrElse linktekst = TEKST(3000).ToLower Then

                    Dim sMapZIP As String

                    ' The target folder is built from the item's text under the inspectors' server
                    ' folder; gsFlagEindcontrole chooses between the VelsaviaEindcontrole and
                    ' VelsaviaCE subfolders.
                    If gsFlagEindcontrole = True Then
                        sMapZIP = gsDirRALVORIAServerInspectors & mnItem.Text & "\VelsaviaEindcontrole\"
                    Else
                        sMapZIP = gsDirRALVORIAServerInspectors & mnItem.Text & "\VelsaviaCE\"
                    End If

                    If Not System.IO.Directory.Exists(sMapZIP) Then
                        Try
                            System.IO.Directory.CreateDirectory(sMapZIP)
                        Catch ex As Exception
                        End Try
                    End If

                    ' If the folder still does not exist, the whole distribution stops here: items
                    ' later in the list get nothing, while archives already copied to earlier
                    ' items stay in place.
                    If Not System.IO.Directory.Exists(sMapZIP) Then
                        MsgBox(TEKST(3398) & " " & sMapZIP, MsgBoxStyle.Critical, gsSoftwareNaam)
                        GoTo Opruimen
                    End If

                    ' An existing archive is made writable and removed first; failures here are
                    ' ignored because the overwriting Copy below is attempted in any case.
                    Try
                        If System.IO.File.Exists(sMapZIP & "CONFIG.ZIP") Then
                            System.IO.File.SetAttributes(sMapZIP & "CONFIG.ZIP", FileAttributes.Normal)
                            System.IO.File.Delete(sMapZIP & "CONFIG.ZIP")
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        System.IO.File.Copy(sMapWork & "CONFIG.ZIP", sMapZIP & "CONFIG.ZIP", True)
                        ' succes becomes True after the first successful copy and stays True, so
                        ' later failures only end up in errortekst.
                        succes = True

                    Catch ex As Exception

                        If errortekst <> "" Then
                            errortekst = errortekst & vbCrLf
                        End If
                        errortekst = errortekst & "   >  " & mnItem.Text

                        ' Only the first exception message is kept; later failures add their
                        ' item's text to errortekst but not their message.
                        If tekstError = "" Then
                            tekstError = ex.Message
                        End If

                    End Try

                End If

            End If

        Next
        ' Without a single successful copy the run ends here with TEKST(3011). If no item matched
        ' the clicked text, tekstError is still empty and the message carries no error detail.
        If succes = False Then
            MsgBox(TEKST(3011) & " " & tekstError, MsgBoxStyle.Information, gsSoftwareNaam)
            GoTo Opruimen
        End If

        ' Copy failures into the work folder collected in both passes are reported only now, after
        ' at least one target has received the archive.
        If sMelding <> "" Then
            MsgBox(TEKST(3008) & vbCrLf & sMelding, MsgBoxStyle.Information, gsSoftwareNaam)
        End If

        ' Targets that failed while others succeeded are listed with the first error message.
        If errortekst <> "" Then
            MsgBox(TEKST(3012) & vbCrLf & errortekst & vbCrLf & vbCrLf & TEKST(3013) & " " & tekstError, MsgBoxStyle.Information, gsSoftwareNaam)
        End If

' Every path, successful or aborted, ends here. Only top-level files are removed, and the
' non-recursive Directory.Delete fails, silently, if anything is left in the folder.
Opruimen:
        sDirectory = System.IO.Path.GetDirectoryName(sMapWork)
        di = New DirectoryInfo(sDirectory)
        Try
            aFiles = di.GetFiles("*.*", System.IO.SearchOption.TopDirectoryOnly)
        Catch ex As Exception
        End Try
        If Not IsNothing(aFiles) Then
            If aFiles.Length > 0 Then
                For n As Integer = 1 To aFiles.Length
                    Try
                        System.IO.File.Delete(aFiles(n - 1).FullName)
                    Catch ex As Exception
                    End Try
                Next
            End If
        End If
        Try
            System.IO.Directory.Delete(sMapWork)
        Catch ex As Exception
        End Try

        ' Undoes the wait cursor and disabled form set at the start so the main menu is usable
        ' again.
        Application.UseWaitCursor = False
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        Me.Enabled = True
        Application.DoEvents()

        Me.Enabled = True

        ' vrg is Nothing when the work folder could not be created; the Try absorbs the resulting
        ' exception.
        Try
            vrg.Close()
            vrg.Dispose()
            vrg = Nothing
        Catch ex As Exception
        End Try

    End Sub

#End Region

End Class

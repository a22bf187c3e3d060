' Handles files dropped onto the inspection form: the project, room and source photo tab pages,
' plus the desk-research, notes and project-drawings lists. DragEnter decides, per control and
' data format, whether a copy drop is allowed. ListboxDragDrop then collects the dropped paths
' into a 1-based array and filters them by extension for the target. It routes each accepted file
' into the matching global record array (gs10Records, gsNotitiesAfspraken, gsDeskresearchRecords
' or the drawings records) and its visible list or photo panel. Targets are told apart only by the
' lowercased Name of the sender control, and each of the three lists has a shadow list whose items
' hold the record index of the matching row. Rejected, missing and already existing files are
' gathered into strings and reported in message boxes after the loop.
Imports ST = RALVORIA
Imports System.IO
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Text
Imports System.Text
Imports RALVORIA.Barcode
Imports MySql.Data.MySqlClient
Imports RALVORIA.VelsaviaProjectenDB
Imports RALVORIA.General
Imports System.Threading.Thread

Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form

#Region "Projectidentificatie"
    ''' <summary>
    ''' Runs when a drop completes on one of the seven handled controls. DragEnter has already set
    ''' the effect, so photo targets only get here with a plain file drop. It first fills files and
    ''' aantalbestanden from whichever data format is present, then processes each file according to
    ''' the sender name, and finally removes any temporary file named in SourceFileName.
    ''' </summary>
    Private Sub ListboxDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tabpageProjectidentificatie.DragDrop, _
                                                                                                           TabPageRuimte.DragDrop, _
                                                                                                           tabpageBronAlgemeen.DragDrop, _
                                                                                                            lstDeskresearchbron.DragDrop, _
                                                                                                           lstNotitiesAfspraken.DragDrop, _
                                                                                                           tabpageBronPerAddress.DragDrop, _
                                                                                                              lstTekeningenProject.DragDrop
        '' 08-11-2019
        Dim listbox As System.Windows.Forms.ListBox
        ' Name of the stored copy. For drawings it is built locally, otherwise it comes from
        ' DragAndDropDetermineFilename. It is also the name that ends up in records and in the
        ' missing-file list.
        Dim sProjectfoutFileName As String
        Dim strNewFileName As String = ""
        Dim SourceFileName As String = ""
        ' goed means there are files to process. nietgoed is set only by the HTML branch and is
        ' passed on to DragAndDropDetermineFilename for every file of the drop.
        Dim goed As Boolean = False
        Dim nietgoed As Boolean = False
        Dim aantalbestanden As Integer = 0
        Dim sBestand As String = ""
        Dim strFilesExists As String = ""


        ' files is used 1-based: slot 0 is created here and never filled, and each path goes into
        ' slot aantalbestanden after the count is raised. Example: dropping two files leaves
        ' files(1) and files(2) filled and aantalbestanden = 2.
        Dim files(aantalbestanden) As String
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            For Each sBestandsnaam As String In e.Data.GetData(DataFormats.FileDrop)
                aantalbestanden = aantalbestanden + 1
                ReDim Preserve files(aantalbestanden)
                files(aantalbestanden) = sBestandsnaam
            Next
            ' goed alone is not enough; the later test also needs aantalbestanden > 0 before
            ' anything is processed.
            goed = True
        ElseIf e.Data.GetDataPresent("FileGroupDescriptor") Then


            '' In het algemeen zal enkel Outlook dit gebruiken, en dan hebben we het typisch
            '' Email bericht (FileGroupDescriptor en renderData)
            ''
            '' Eerst en vooral kijken we na of we een RALVORIA bericht hebben, dan is het
            '' vrij uniek en betrouwbaar, kan ook zijn dat het geen RALVORIA bericht is, 
            '' dan hebben we er maar een data zonder format. We gaan ervan uit dat de 
            '' maker van de data deze kan extracten, en verwachten een tekst formaat

            '' Log de message
            ToDump("Via FileGroupDescriptor")


            '' Doe de dragdrop van FileGroupdescriptor. We doen niets met het resultaat, want
            '' we zetten de goed bestand lijst hier vrij breed. Er kunnen foto's, pdf's
            '' etc tussen zitten, dit handelen we straks af
            If gsRALVORIAGeneral.DragDropHandleFileGroupDescriptor(e, aantalbestanden, files, goed) = "OK" Then


            End If


        ElseIf e.Data.GetDataPresent(DataFormats.Html) Then
            ' Matching the check in DragEnter, HTML content dropped on the photo tab pages or flow
            ' panels is ignored, so goed stays False and nothing is processed.
            Dim tabpage As String = sender.name.ToString
            If (tabpage.ToLower = "tabpageProjectidentificatie".ToLower) Or _
                 (tabpage.ToLower = "flowpanelProject".ToLower) Or _
                 (tabpage.ToLower = "TabPageRuimte".ToLower) Or _
                 (tabpage.ToLower = "flowpanelRuimte".ToLower) Or _
                 (tabpage.ToLower = "tabpageBronAlgemeen".ToLower) Or _
                 (tabpage.ToLower = "tabpageBronPerAddress".ToLower) Or _
                 (tabpage.ToLower = "flowpanelBron".ToLower) Then

                '' In foto ABS wordt enkel mail behandeld met attachments
                '' Geen dropping van info uit bodytext

            Else
                '' Doe de dragdrop van HTML, eerst en vooral moeten we hier de images
                '' uit het bericht halen, die zijn namelijk reeds ergens gedownload
                '' in een willekeurige cache folder van het systeem. We moeten deze 
                '' nu naar de inbox kopiëren, de tag visibility op false zetten.

                '' Nu de html afhandelen
                goed = gsRALVORIAAlgemeen.DragAndDropMaakHTMLBestand(sender, e, aantalbestanden, files, gsDirProject, SourceFileName, TEKST(2905), TEKST(2906))
                nietgoed = True

            End If
        End If
        ' Processing runs only when a branch set goed and at least one path was collected;
        ' otherwise only the temporary-file cleanup at the end runs.
        If goed And aantalbestanden > 0 Then


            ' sTabpage, the sender's Name, decides everything below: which extensions are
            ' accepted, how the file is stored and which record array grows.
            Dim sTabpage As String = sender.name.ToString

            ' listbox is assigned only for the three list boxes. The photo tab pages and flow
            ' panels leave it unset, and their branches below never use it.
            If (sTabpage.ToLower = "tabpageProjectidentificatie".ToLower) Or _
               (sTabpage.ToLower = "flowpanelProject".ToLower) Or _
               (sTabpage.ToLower = "TabPageRuimte".ToLower) Or _
               (sTabpage.ToLower = "flowpanelRuimte".ToLower) Or _
               (sTabpage.ToLower = "tabpageBronAlgemeen".ToLower) Or _
               (sTabpage.ToLower = "tabpageBronPerAddress".ToLower) Or _
               (sTabpage.ToLower = "flowpanelBron".ToLower) Then
            Else
                listbox = sender
            End If
            ' strDateifoutMasterFile collects accepted files whose stored copy could not be found,
            ' and sFout collects rejected file names. Both use "|" as separator and are turned
            ' into message lines after the loop.
            Dim strDateifoutMasterFile As String = ""
            Dim strNewName As String = ""
            Dim sFout As String = ""

            Dim sExtensionError As String
            ' Runs from 1 to aantalbestanden to match the 1-based filling of files.
            For r = 1 To aantalbestanden
                Dim sfile As String = files(r)


                '' bestanden met een verkeerde extensies niet accepteren
                Dim bOntvangen As Boolean = True

                ' Photo targets accept only the image and vector formats listed here, so PDF and
                ' office files are rejected. Matching uses a lowercased EndsWith, so "Foto.JPG" is
                ' accepted. A rejected file name, without its folder, is added to sFout.
                If (sTabpage.ToLower = "tabpageProjectidentificatie".ToLower) Or _
                   (sTabpage.ToLower = "flowpanelProject".ToLower) Or _
                   (sTabpage.ToLower = "TabPageRuimte".ToLower) Or _
                   (sTabpage.ToLower = "flowpanelRuimte".ToLower) Or _
                   (sTabpage.ToLower = "tabpageBronAlgemeen".ToLower) Or _
                   (sTabpage.ToLower = "tabpageBronPerAddress".ToLower) Or _
                   (sTabpage.ToLower = "flowpanelBron".ToLower) Then

                    '' Vertrekkend vanuit een Drag en drop van een mail vanuit Outlook (Enkel
                    '' Enkel aangegeven bestanden mogelijk, geen Excels, JPG, PDF, Parent BH.. )
                    '' Enkel mogelijk in de projectidentificatie
                    If Not (sfile.ToLower.EndsWith(".jpg".ToLower) Or _
                        sfile.ToLower.EndsWith(".jpeg".ToLower) Or _
                        sfile.ToLower.EndsWith(".png".ToLower) Or _
                        sfile.ToLower.EndsWith(".bmp".ToLower) Or _
                        sfile.ToLower.EndsWith(".dib".ToLower) Or _
                        sfile.ToLower.EndsWith(".wmf".ToLower) Or _
                        sfile.ToLower.EndsWith(".ico".ToLower) Or _
                        sfile.ToLower.EndsWith(".wpg".ToLower) Or _
                        sfile.ToLower.EndsWith(".cgm".ToLower) Or _
                        sfile.ToLower.EndsWith(".eps".ToLower) Or _
                        sfile.ToLower.EndsWith(".tif".ToLower) Or _
                        sfile.ToLower.EndsWith(".pcx".ToLower) Or _
                        sfile.ToLower.EndsWith(".gif".ToLower) Or _
                        sfile.ToLower.EndsWith(".pct".ToLower) Or _
                        sfile.ToLower.EndsWith(".adi".ToLower) Or _
                        sfile.ToLower.EndsWith(".plt".ToLower) Or _
                        sfile.ToLower.EndsWith(".dxf".ToLower) Or _
                        sfile.ToLower.EndsWith(".cdr".ToLower) Or _
                        sfile.ToLower.EndsWith(".hgl".ToLower) Or _
                        sfile.ToLower.EndsWith(".hpg".ToLower) Or _
                        sfile.ToLower.EndsWith(".pcd".ToLower) Or _
                        sfile.ToLower.EndsWith(".pic".ToLower) Or _
                        sfile.ToLower.EndsWith(".tga".ToLower) Or _
                        sfile.ToLower.EndsWith(".svg".ToLower)) Then
                        sExtensionError = sfile.Substring(sfile.LastIndexOf("\") + 1)
                        sFout &= sExtensionError & "|"
                        bOntvangen = False
                    End If
                ElseIf sTabpage.ToLower = "lsttekeningenproject".ToLower Then

                    '' bij bestanden via inspectie ook bestanden andere als .jpeg, .jpg, .png, .bmp, .wmf, .eps, .tif, .gif en .pdf
                    ''31/05/2019
                    ''In een ingezet project kunnen in een ingezet project meer tekeningen naast  .pdf, .jpg, jpeg, tof., png, 
                    '' bmp, wmf, eps, tif of gif ..., dit door in de inspectie indien mogelijk meer bestanden te ondergaan.

                    If Not (sfile.ToLower.EndsWith(".jpg".ToLower) Or _
                        sfile.ToLower.EndsWith(".jpeg".ToLower) Or _
                        sfile.ToLower.EndsWith(".png".ToLower) Or _
                        sfile.ToLower.EndsWith(".bmp".ToLower) Or _
                        sfile.ToLower.EndsWith(".wmf".ToLower) Or _
                        sfile.ToLower.EndsWith(".eps".ToLower) Or _
                        sfile.ToLower.EndsWith(".tif".ToLower) Or _
                        sfile.ToLower.EndsWith(".gif".ToLower) Or _
                        sfile.ToLower.EndsWith(".pdf".ToLower)) Then
                        bOntvangen = False

                    End If
                    If Not bOntvangen Then
                        ' Extra extensions are read only when the file failed the fixed list and
                        ' ConfigAlgemeen.ini exists in gsDirConfigCentraal; without that file
                        ' every other extension is rejected.
                        If IO.File.Exists(gsDirConfigCentraal & "ConfigAlgemeen.ini") Then

                            Dim ini As New RALVORIA.General.iniFile(gsDirConfigCentraal & "ConfigAlgemeen.ini")
                            Dim nr As Integer = 0
                            ' Reads numbered key pairs in section ProjectDrawing (ExtraExtensions1
                            ' with ExtraExtensionsName1, then 2, and so on) until a pair has
                            ' either value empty. Numbering must therefore be consecutive, because
                            ' a gap stops the scan and later entries are never seen. The name key
                            ' only has to be non-empty; its text is not used here.
                            Do
                                nr = nr + 1
                                Dim sExtraExtensions As String = ini.GetString("ProjectDrawing", "ExtraExtensions" & nr.ToString, "")
                                Dim sExtraExtensionsName As String = ini.GetString("ProjectDrawing", "ExtraExtensionsName" & nr.ToString, "")
                                If sExtraExtensions = "" Or sExtraExtensionsName = "" Then


                                    Exit Do
                                End If
                                ' A leading "*" is dropped so wildcard-style entries work: "*.dwg"
                                ' becomes ".dwg", and "Plan.DWG" then matches because both sides
                                ' are lowercased.
                                If sExtraExtensions.StartsWith("*") Then
                                    sExtraExtensions = sExtraExtensions.Substring(1)
                                End If
                                If (sfile.ToLower.EndsWith(sExtraExtensions.ToLower)) Then
                                    bOntvangen = True

                                    Exit Do
                                End If

                            Loop
                        End If
                    End If


                    ' Still rejected after the configured extensions, so the bare file name goes
                    ' into sFout like the photo rejections.
                    If Not bOntvangen Then
                        sExtensionError = sfile.Substring(sfile.LastIndexOf("\") + 1)
                        sFout &= sExtensionError & "|"
                        bOntvangen = False
                    End If
                End If
                If bOntvangen Then
                    Dim DateiDarfHinzugefuegtWerden As Boolean = False
                    ' For drawings only the dropped source file must exist, because it is copied
                    ' or converted further down. For every other target
                    ' DragAndDropDetermineFilename is called first, with the photo size taken from
                    ' gsFotoFileSize. The file counts as added only when a file with the returned
                    ' name exists in gsDirProjectAktueel.
                    If sTabpage.ToLower = "lsttekeningenproject".ToLower Then
                        If IO.File.Exists(sfile) Then
                            DateiDarfHinzugefuegtWerden = True

                        End If
                    Else
                        gsRALVORIAGeneral.FotoFormaat = gsFotoFileSize
                        sProjectfoutFileName = gsRALVORIAGeneral.DragAndDropDetermineFilename(sfile, gsDirProjectAktueel, nietgoed, gsProjnaam)
                        If IO.File.Exists(gsDirProjectAktueel & sProjectfoutFileName) Then
                            DateiDarfHinzugefuegtWerden = True
                        End If
                    End If
                    If DateiDarfHinzugefuegtWerden Then
                        ' A note row shows a label plus the stored name, and Maak12Record builds
                        ' the record kept in gsNotitiesAfspraken. The array grows by one and the
                        ' shadow list gets the new index, so row n of lstNotitiesAfspraken maps to
                        ' the slot named in row n of lstNotitiesAfsprakenSchaduw. For example,
                        ' with 3 records the new one goes to slot 4 and the shadow item is "4".
                        If sTabpage.ToLower = "lstNotitiesAfspraken".ToLower Then
                            sBestand = TEKST(2907) & " " & sProjectfoutFileName
                            strNewFileName = gsRALVORIAAlgemeen.Maak12Record(sBestand, Date.Now.ToString, sProjectfoutFileName, "", Microsoft.VisualBasic.Now.ToString)
                            giNrNotitiesAfspraken = giNrNotitiesAfspraken + 1
                            ReDim Preserve gsNotitiesAfspraken(giNrNotitiesAfspraken)
                            gsNotitiesAfspraken(giNrNotitiesAfspraken) = strNewFileName
                            listbox.Items.Add(sBestand)
                            lstNotitiesAfsprakenSchaduw.Items.Add(giNrNotitiesAfspraken.ToString)
                            SetControlsProjectChange(True, 0)
                        ElseIf sTabpage.ToLower = "lstTekeningenProject".ToLower Then
                            '' Tekeningen wijzigen van fotoregistratie naar inspectie

                            'Wijziging op 25/01/2016 - Door wegvallen van de pdf viewer op W8
                            ''Covertor PDF => Graphics
                            If sfile.ToLower.EndsWith(".pdf") Then
                                ' PDF drawings are not copied as is. They go to
                                ' ProjectDrawingsConvertPDFToGraphics together with the drawings
                                ' counter and array, the loop position r, the list box and
                                ' strFilesExists, which is shown after the loop when not empty.
                                ' The returned flag is not checked here.
                                If gbMakeDataDump Then
                                    ToDump("Converteer PDF=" & sfile)

                                End If
                                Dim bPass As Boolean = True
                                gsRALVORIAAsbestos.DirProject = gsDirProjectAktueel
                                gsRALVORIAAsbestos.ProjectNaam = gsProjnaam


                                bPass = gsRALVORIAAsbestos.ProjectDrawingsConvertPDFToGraphics(giNrTekeningenProject, gsTekeningenProject, sfile, strFilesExists, r, listbox)



                            Else
                                ' The display name is the file name without its extension: five
                                ' characters are cut for ".jpeg" and four for everything else. For
                                ' example, "C:\Plans\Kelder A.tif" shows as "Kelder A".
                                sBestand = Path.GetFileName(sfile)
                                If (sBestand.LastIndexOf("\") > 0) Then
                                    sBestand = sBestand.Substring(sBestand.LastIndexOf("\") + 1)
                                End If
                                If (sBestand.ToLower.EndsWith(".jpeg".ToLower)) Then
                                    sBestand = sBestand.Substring(0, sBestand.Length - 5)
                                Else
                                    sBestand = sBestand.Substring(0, sBestand.Length - 4)
                                End If
                                ' The stored name is the project name, an underscore and the
                                ' original base name; the original extension, dot included, is
                                ' kept separately in strExtension.
                                sProjectfoutFileName = gsProjnaam & "_" & Path.GetFileName(sfile)
                                sProjectfoutFileName = sProjectfoutFileName.Substring(0, sProjectfoutFileName.LastIndexOf("."))
                                Dim strExtension As String = sfile.Substring(sfile.LastIndexOf("."))
                                Dim x As Integer = 0
                                ' Picks the first free name in the project folder by appending a
                                ' counter. With project "P12" and "plan.tif": if P12_plan.tif
                                ' exists, P12_plan_1.tif is tried, then P12_plan_2.tif, and so on.
                                While (IO.File.Exists(gsDirProjectAktueel & sProjectfoutFileName & strExtension))
                                    x += 1
                                    sProjectfoutFileName = gsProjnaam & "_" & Path.GetFileName(sfile)
                                    sProjectfoutFileName = sProjectfoutFileName.Substring(0, sProjectfoutFileName.LastIndexOf(".")) & "_" & x.ToString
                                End While
                                Try
                                    ' Copy does not overwrite, which the loop above relies on. If
                                    ' the copy or the record call throws, the drawing is neither
                                    ' recorded nor listed, and a message names the file and the error.
                                    IO.File.Copy(sfile, gsDirProjectAktueel & sProjectfoutFileName & strExtension)
                                    '' Nieuw 07 07 2013
                                    '' Een kort tijd wachten
                                    ''
                                    If r > 1 Then
                                        ' From the second file of a drop on, waits one second
                                        ' before recording the drawing.
                                        System.Threading.Thread.Sleep(1000)
                                    End If
                                    ' The record gets the display name and the stored file name
                                    ' with extension. The list row and shadow item are added only
                                    ' after this call, and the shadow item takes
                                    ' giNrTekeningenProject as it stands once the call returns.
                                    gsRALVORIAAsbestos.ProjectDrawingsAddRecord(giNrTekeningenProject, gsTekeningenProject, sBestand, sProjectfoutFileName & strExtension, "")

                                    listbox.Items.Add(sBestand)

                                    lstTekeningenProjectShadow.Items.Add(giNrTekeningenProject.ToString)

                                Catch ex As Exception
                                    MsgBox(sfile & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, gsSoftwareNaam)
                                End Try
                            End If
                            ' The show-on-screen button is enabled only when at least one drawing
                            ' is listed and gsRALVORIAGraphicsMarkerPlusGeneral is Nothing. DragEnter
                            ' uses the same condition to allow drops on the drawings list.
                            tstrProjectTekeningenShowOnScreen.Enabled = False
                            If listbox.Items.Count > 0 Then
                                If IsNothing(gsRALVORIAGraphicsMarkerPlusGeneral) Then
                                    tstrProjectTekeningenShowOnScreen.Enabled = True
                                End If
                            End If
                            ' Runs after every drawing that passed the existence check, whether
                            ' its copy or conversion succeeded or not.
                            SetControlsProjectChange(True, 0)
                        ElseIf sTabpage.ToLower = "lstDeskresearchBron".ToLower Then
                            ' Desk research records are built inline as a pipe-separated line of
                            ' type "11". Its fields are: label plus stored name, drop time,
                            ' "Documenten", stored name, "1", an empty carrier field, version
                            ' "10", change time, seven empty question fields, "0" for unclassified
                            ' and an empty partner field. Field positions follow the order of
                            ' these appends, so inserting or removing a segment shifts every later
                            ' field.
                            sBestand = TEKST(2898) & " " & sProjectfoutFileName
                            strNewFileName = "11|"
                            strNewFileName &= sBestand & "|"
                            strNewFileName &= Date.Now.ToString & "|"
                            strNewFileName &= "Documenten|"
                            strNewFileName &= sProjectfoutFileName & "|"
                            strNewFileName &= "1|"
                            strNewFileName &= "|"             '' Transporteur, enkel bij pos- of koeriersdienst
                            strNewFileName &= "10|"           '' versie
                            strNewFileName &= Microsoft.VisualBasic.Now.ToString & "|"  '' datumgewijzigd
                            strNewFileName &= "|"          ''Onderzoeksvraag vraag item 1 -14
                            strNewFileName &= "|"
                            strNewFileName &= "|"
                            strNewFileName &= "|"
                            strNewFileName &= "|"
                            strNewFileName &= "|"
                            strNewFileName &= "|"
                            strNewFileName &= "0|"            '' Niet gerubriceerd
                            strNewFileName &= "|"             '' Onderzoekpartner en contactpersoon
                            ' Grows gsDeskresearchRecords by one and puts the new index in the
                            ' shadow list, the same pairing used for notes.
                            giNrDeskresearchRecords = giNrDeskresearchRecords + 1
                            ReDim Preserve gsDeskresearchRecords(giNrDeskresearchRecords)
                            gsDeskresearchRecords(giNrDeskresearchRecords) = strNewFileName
                            listbox.Items.Add(sBestand)
                            lstDeskresearchbronSchaduw.Items.Add(giNrDeskresearchRecords.ToString)
                            SetControlsProjectChange(True, 0)

                        ElseIf (sTabpage.ToLower = "tabpageProjectidentificatie".ToLower) Or _
                     (sTabpage.ToLower = "flowpanelProject".ToLower) Or _
                     (sTabpage.ToLower = "TabPageRuimte".ToLower) Or _
                     (sTabpage.ToLower = "flowpanelRuimte".ToLower) Or _
                     (sTabpage.ToLower = "tabpageBronAlgemeen".ToLower) Or _
                     (sTabpage.ToLower = "tabpageBronPerAddress".ToLower) Or _
                     (sTabpage.ToLower = "flowpanelBron".ToLower) Then
                            ' Photo targets add a type "10" record to gs10Records. Its second
                            ' field ties the photo to its owner: "0" for the project, the room
                            ' index for a room, the source index for a source. The Save call for
                            ' that panel runs before the record is added and the panel is
                            ' refilled.
                            If (sTabpage.ToLower = "tabpageProjectidentificatie".ToLower) Or _
                         (sTabpage.ToLower = "flowpanelProject".ToLower) Then

                                FotosOnFlowpanel.SaveProjectFotos()
                                Dim sVisibility As String = "1"
                                Dim iLus, iLus2 As Integer
                                ' Sets the visibility of a new project photo. If any existing
                                ' project photo record (starting "10|0|") has an empty field 10,
                                ' the new one gets "0", otherwise "1". With no project photos yet
                                ' the loop does nothing and visibility stays "1".
                                If giNr10Records > 0 Then
                                    iLus = giNr10Records
                                    For iLus2 = 1 To iLus
                                        If gs10Records(iLus2).StartsWith("10|0|") Then
                                            If gsRALVORIAGeneral.GetField(gs10Records(iLus2), 10) = "" Then
                                                sVisibility = "0"
                                                Exit For
                                            End If
                                        End If
                                    Next
                                End If
                                ' Record layout is type, owner, stored name, description,
                                ' visibility, "1", then empty fields. FillFotosProject receives
                                ' the new record count.
                                giNr10Records = giNr10Records + 1
                                ReDim Preserve gs10Records(giNr10Records)
                                Dim sBeschrijving As String = TEKST(93)
                                gs10Records(giNr10Records) = "10|0|" & sProjectfoutFileName & "|" & _
                                     sBeschrijving & "|" & _
                                     sVisibility & "|" & _
                                     "1||"
                                FotosOnFlowpanel.FillFotosProject(giNr10Records, Nothing)
                                frmInspectie.SetControlsProjectChange(True, 0)

                            ElseIf (sTabpage.ToLower = "TabPageRuimte".ToLower) Or _
                        (sTabpage.ToLower = "flowpanelRuimte".ToLower) Then

                                FotosOnFlowpanel.SaveRuimteFotos()
                                ' Room photos take their owner index from lblRuimteIndexAlgemeen
                                ' and put the room name from txtRuimteNaam into the description;
                                ' visibility is fixed at "0".
                                giNr10Records = giNr10Records + 1
                                ReDim Preserve gs10Records(giNr10Records)
                                Dim sBeschrijving As String = TEKST(89) & " " & frmInspectie.txtRuimteNaam.Text
                                gs10Records(giNr10Records) = "10|" & frmInspectie.lblRuimteIndexAlgemeen.Text & "|" & sProjectfoutFileName & "|" & _
                                     sBeschrijving & "|" & _
                                     "0|" & _
                                     "1||"
                                FotosOnFlowpanel.FillFotosRuimte(giNr10Records)
                                frmInspectie.SetControlsRuimteChange(True, 0)
                            ElseIf (sTabpage.ToLower = "tabpageBronAlgemeen".ToLower) Or _
                        (sTabpage.ToLower = "tabpageBronPerAddress".ToLower) Or _
                        (sTabpage.ToLower = "flowpanelBron".ToLower) Then

                                '' Geselecteerde bron of alle bronnen verdwijnen van flowpanelbron
                                ''Sub zorgt enkel voor het verbergen, alvorens nieuwe foto op te zetten
                                '' gis bronnen.
                                FotosOnFlowpanel.SaveBronFotos(gsShowBronForAddress, Nothing)
                                '' Add een foto record..
                                giNr10Records = giNr10Records + 1
                                ReDim Preserve gs10Records(giNr10Records)
                                ' Trim removes the trailing space when txtBronNaam is empty.
                                Dim sBeschrijving As String = (TEKST(91) & " " & frmInspectie.txtBronNaam.Text).Trim
                                ' When a single source address is shown, gsShowBronForAddress is
                                ' converted with CInt to an index into gs3Records. Field 13 of
                                ' that record is appended after three more empty fields, giving
                                ' "10|owner|name|desc|0|1||||value|"; otherwise the short layout
                                ' is used.
                                If gsShowBronForAddress <> "" Then
                                    gs10Records(giNr10Records) = "10|" & frmInspectie.lblBronIndexAlgemeen.Text & "|" & sProjectfoutFileName & "|" & _
                                                                  sBeschrijving & "|" & _
                                                                  "0|" & _
                                                                  "1||||" & _
                                                                  gsRALVORIAGeneral.GetField(gs3Records(CInt(gsShowBronForAddress)), 13) & "|"
                                Else
                                    gs10Records(giNr10Records) = "10|" & frmInspectie.lblBronIndexAlgemeen.Text & "|" & sProjectfoutFileName & "|" & _
                                                                  sBeschrijving & "|" & _
                                                                  "0|" & _
                                                                  "1||"
                                End If

                                '' Fotos opzetten op het flowpanelbronfoto , én de boomstructuur hierrond.
                                FotosOnFlowpanel.FillFotosBron(giNr10Records)

                                frmInspectie.SetControlsBronChange(True, 1)

                            End If

                        Else
                            '' OEI OEI Bestandsdrop niet toegelaten
                        End If
                    Else
                        ' The stored copy was not found, so the name goes to
                        ' strDateifoutMasterFile with its first five characters removed.
                        strDateifoutMasterFile &= sProjectfoutFileName.Substring(5) & "|"
                    End If

                End If  '' bOntvangen

            Next

            ' Builds the report: the trailing "|" is cut and each remaining "|" becomes a line
            ' break plus a dash, after the leading "     - " in the message. For example,
            ' "a.doc|b.xls|" becomes "a.doc", a line break, "     - b.xls".
            If sFout <> "" Then


                sFout = sFout.Substring(0, sFout.Length - 1)
                sFout = sFout.Replace("|", vbCrLf & "     - ")
                MsgBox(TEKST(2897) & " " + TEKST(2903) + "     - " & sFout, MsgBoxStyle.Information, gsSoftwareNaam)

            End If

            ' Uses the same formatting for accepted files whose stored copy was missing.
            If strDateifoutMasterFile <> "" Then
                '' doet een popup overbodig , We nemen hierboven een variabele op, beide worden uniek weggeschreven 
                strDateifoutMasterFile = strDateifoutMasterFile.Substring(0, strDateifoutMasterFile.Length - 1)
                strDateifoutMasterFile = strDateifoutMasterFile.Replace("|", vbCrLf & "     - ")

                MsgBox(TEKST(2904) + "     - " & strDateifoutMasterFile, MsgBoxStyle.Information, gsSoftwareNaam)
            End If

            If strFilesExists <> "" Then
                MsgBox(String.Concat(TEKST(3997), " ", strFilesExists), MsgBoxStyle.Information, gsSoftwareNaam)

            End If
            If strNewName <> "" Then


            End If

        End If
        ' SourceFileName is only filled through the HTML branch. The file is set to Normal first
        ' because File.Delete refuses read-only files, and any failure is ignored so the drop
        ' still completes.
        If SourceFileName <> "" Then
            Try
                IO.File.SetAttributes(SourceFileName, FileAttributes.Normal)
                IO.File.Delete(SourceFileName)
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sets the drag effect before a drop, and DragDrop runs only when that effect is not None.
    ''' Plain files are allowed on every handled control. FileGroupDescriptor and HTML data are
    ''' allowed only on the three list boxes, and any other format is refused everywhere.
    ''' </summary>
    Private Sub DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tabpageProjectidentificatie.DragEnter, _
                                                                                                       TabPageRuimte.DragEnter, _
                                                                                                       tabpageBronAlgemeen.DragEnter, _
                                                                                                       lstDeskresearchbron.DragEnter, _
                                                                                                       lstNotitiesAfspraken.DragEnter, _
                                                                                                       tabpageBronPerAddress.DragEnter, _
                                                                                                       lstTekeningenProject.DragEnter
        ' While gsRALVORIAGraphicsMarkerPlusGeneral is set, the drawings list refuses every drop.
        If sender.name.ToString.ToLower = "lstTekeningenProject".ToLower Then
            If Not IsNothing(gsRALVORIAGraphicsMarkerPlusGeneral) Then
                e.Effect = DragDropEffects.None
                Exit Sub
            End If
        End If
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        ElseIf e.Data.GetDataPresent("FileGroupDescriptor") Then
            '' In het algemeen zal enkel Outlook dit gebruiken, en dan hebben we het typisch
            '' Email bericht (FileGroupDescriptor en renderData)
            ''
            '' Eerst en vooral kijken we na of we een RALVORIA bericht hebben, dan is het
            '' vrij uniek en betrouwbaar, kan ook zijn dat het geen RALVORIA bericht is, 
            '' dan hebben we er maar een data zonder format. We gaan ervan uit dat de 
            '' maker van de data deze kan extracten, en verwachten een tekst formaat
            ToDump("FileGroupDescriptor")

            ''  Voor foto ABS gaan we het enige mailen, nl Grafisch
            Dim tabpage As String = sender.name.ToString
            ' Both sides of each name comparison are lowercased, so the match ignores case. The
            ' flow panel names are in this list too, mirroring the target list in ListboxDragDrop.
            If (tabpage.ToLower = "tabpageProjectidentificatie".ToLower) Or _
                 (tabpage.ToLower = "flowpanelProject".ToLower) Or _
                 (tabpage.ToLower = "TabPageRuimte".ToLower) Or _
                 (tabpage.ToLower = "flowpanelRuimte".ToLower) Or _
                 (tabpage.ToLower = "tabpageBronAlgemeen".ToLower) Or _
                 (tabpage.ToLower = "tabpageBronPerAddress".ToLower) Or _
                 (tabpage.ToLower = "flowpanelBron".ToLower) Then
                e.Effect = DragDropEffects.None


            Else
                e.Effect = DragDropEffects.Copy

            End If

        ElseIf e.Data.GetDataPresent(DataFormats.Html) Then

            Dim tabpage As String = sender.name.ToString
            If (tabpage.ToLower = "tabpageProjectidentificatie".ToLower) Or _
                 (tabpage.ToLower = "flowpanelProject".ToLower) Or _
                 (tabpage.ToLower = "TabPageRuimte".ToLower) Or _
                 (tabpage.ToLower = "flowpanelRuimte".ToLower) Or _
                 (tabpage.ToLower = "tabpageBronAlgemeen".ToLower) Or _
                 (tabpage.ToLower = "tabpageBronPerAddress".ToLower) Or _
                 (tabpage.ToLower = "flowpanelBron".ToLower) Then

                e.Effect = DragDropEffects.None

            Else

                e.Effect = DragDropEffects.Copy
            End If

        Else

            ' Data without a file list, FileGroupDescriptor or HTML, such as plain text, is
            ' refused.
            e.Effect = DragDropEffects.None
        End If

    End Sub
#End Region




End Class

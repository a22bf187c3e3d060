' Helpers over the module's shared record arrays. SetPseudoNummer stamps a record and builds a
' composite identifier into it. For sample records it looks up a location name among the source
' records in FLDS by the number that RepairBronIndex fills in. LockAsbFile keeps a file handle
' open in the global giFreefileLockAsb, so a "lock" call must be paired with a later "unlock"
' call. WriteApexOfASB picks an APEX XSD schema and has the APEX library convert a data file into
' an XML file.
Imports System.Drawing.Printing
Imports System.IO
Imports System.Runtime.InteropServices.ComTypes
Imports System.Windows.Forms

Imports RALVORIA.Applications
Imports RALVORIA.Asbestos
Imports RALVORIA.VelsaviaProjectenDB
Imports DalneRia.LABDETECT

Partial Module Database


#Region "Diverse"

    ''' <summary>
    ''' Edits the ByRef record in place and also returns it. The mode is compared
    ''' case-insensitively, and any mode other than "bron" or "monster" returns the record
    ''' unchanged.
    ''' </summary>
    Public Function SetPseudoNummer(ByRef lsRecord As String, ByVal lsModus As String) _
                    As String
        Dim lsPseudoCode As String

        Select Case lsModus.ToLower
            Case "bron"
                ' Field 51 holds the creation stamp. It is only generated when empty, so later
                ' calls reuse it and the identifier stays stable. gsLastDateTimeStampTest changes
                ' only when a new stamp is made.
                lsPseudoCode = GetField(lsRecord, 51)
                If lsPseudoCode = "" Then
                    lsPseudoCode = Format(Now(), "yyyyMMddHHmmss")
                    SetField(lsRecord, 51, lsPseudoCode)
                    gsLastDateTimeStampTest = lsPseudoCode
                End If
                ' For example, complex code C, project P, field 40 value N and stamp S give
                ' "C_P_N_S" in field 52.
                lsPseudoCode = gsComplexcode & "_" & gsProjnaam & "_" & GetField(lsRecord, 40) & "_" & lsPseudoCode
                SetField(lsRecord, 52, lsPseudoCode)

            Case "monster"
                lsPseudoCode = GetField(lsRecord, 20)
                If lsPseudoCode = "" Then
                    lsPseudoCode = Format(Now(), "yyyyMMddHHmmss")
                    SetField(lsRecord, 20, lsPseudoCode)
                    gsLastDateTimeStampTest = lsPseudoCode
                End If
                ' Field 2 of a sample is matched against field 37 of source records (KEYFLD "2").
                ' The first match supplies its field 40 as the location name. With no match or no
                ' records the name stays empty, giving "C_P__x_S".
                Dim lslsLocatieCode As String = GetField(lsRecord, 2)
                Dim lslsLocatieNaam As String = ""
                If NFLDS > 0 Then
                    Dim i As Integer
                    For i = 1 To NFLDS
                        If KEYFLD(i) = "2" Then
                            If GetField(FLDS(i), 37) = lslsLocatieCode Then
                                lslsLocatieNaam = GetField(FLDS(i), 40)
                                Exit For
                            End If
                        End If
                    Next
                End If
                ' Unlike the source identifier, this one includes the location name and the
                ' sample's field 4, and it is stored in field 21.
                lsPseudoCode = gsComplexcode & "_" & gsProjnaam & "_" & lslsLocatieNaam & "_" & GetField(lsRecord, 4) & "_" & lsPseudoCode
                SetField(lsRecord, 21, lsPseudoCode)

        End Select
        Return lsRecord
    End Function
    ''' <summary>
    ''' Vergrendeling op .asb bestand zetten om gelijktijdige toegang te voorkomen
    ''' </summary>
    Public Sub LockAsbFile(ByVal lsModus As String, _
                            ByVal lsFilenaam As String)
        ' "lock" opens the file for input and keeps it open to hold it while reading. If opening
        ' fails, the handle becomes -1 so a later "unlock" does nothing.
        If lsModus.ToLower = "lock" Then
            'We gaan lezen, dus wel eens kijken of gelijktijdig niet ook een andere user bezig is
            giFreefileLockAsb = FreeFile()
            Try
                FileOpen(giFreefileLockAsb, lsFilenaam, OpenMode.Input)
            Catch ex As Exception
                giFreefileLockAsb = -1
            End Try
        ElseIf lsModus.ToLower = "unlock" Then
            ' The handle is reset to -1 whether or not closing succeeds, so a repeated "unlock" is
            ' harmless.
            If giFreefileLockAsb > -1 Then
                'Sluiten bestand
                Try
                    FileClose(giFreefileLockAsb)
                Catch ex As Exception
                    giFreefileLockAsb = -1
                End Try
                giFreefileLockAsb = -1
            End If
        End If

    End Sub

#End Region 'Diverse

#Region "Overige Data Schrijven"
    Public Function WriteApexOfASB(ByVal FileName As String, ByVal lsWriteApexVersion As String, _
                                   ByVal StatusInfo As RALVORIA_Applications_Functions.APEXExportStatusInfo, _
                                   ByVal ShowMessages As Boolean, ByVal Mode As String, _
                                   ByRef liNrDocumentsData As Integer, ByRef DocumentsData() As String, _
                                   ByRef FileCreated As String) As Boolean
        ''' <summary>
        ''' Schrijven APEX-gegevens .asb-bestand
        ''' </summary>
        Dim lsApexFile As String
        Dim lsXsdFile As String
        Dim WriteApexResult As RALVORIA.APEX.RALVORIA_ApeX_Functions.CreateApexXMLFromDataFile_Result
        Dim fResult As Boolean
        Dim APEX As RALVORIA.APEX.RALVORIA_ApeX_Functions
        ' fResult is set by the constructor; when it reports failure the user is told and no
        ' export is attempted.
        APEX = New RALVORIA.APEX.RALVORIA_ApeX_Functions("YOUR_APEX_LICENSE_KEY", fResult, gsDirConfig, gsModeProjectTypeApex)
        If fResult = False Then
            MsgBox(TEKST(3257), MsgBoxStyle.Information, gsSoftwareNaam)
            Return False
        End If
        ' Any version other than "1" is treated as version 2.
        If lsWriteApexVersion <> "1" Then lsWriteApexVersion = "2"
        lsApexFile = ""
        FileCreated = ""
        ' In milestone mode the XML goes to the temp folder with a timestamp down to hundredths of
        ' a second, so repeated exports do not overwrite each other. Otherwise the last four
        ' characters (the extension) are replaced, e.g. "proj.asb" becomes "proj_APEX.xml" beside
        ' the source.
        If Mode = "ExportMileStone" Then
            lsApexFile = FileName.Substring(FileName.LastIndexOf("\") + 1)
            lsApexFile = gsRALVORIAGeneral.ProperPath(System.IO.Path.GetTempPath) & lsApexFile.Substring(0, lsApexFile.Length - 4) & "_" & Format(Now(), "yyyyMMddHHmmssff") & "_APEX.xml"
        Else
            lsApexFile = FileName.Substring(0, FileName.Length - 4) & "_APEX.xml"
        End If
        lsXsdFile = ""
        ''' <summary>
        ''' Dan gaan we definitief door
        ''' </summary>
        Dim diTemp As System.IO.DirectoryInfo
        Dim fiTemp() As System.IO.FileInfo
        'XSD-bestanden zoeken en de hoogste passende versie kiezen
        Dim lsApexXsdDir As String = System.IO.Path.GetDirectoryName(gsDirConfigCentraal)
        diTemp = New IO.DirectoryInfo(lsApexXsdDir)
        fiTemp = diTemp.GetFiles("APEX_*.XSD", IO.SearchOption.TopDirectoryOnly)
        If fiTemp.Length = 0 Then
            MsgBox(TEKST(3400), MsgBoxStyle.Exclamation, gsSoftwareNaam)
            Return False
        Else
            ' A sorted, never-shown ListBox is used only to order the schema names as text, so
            ' walking from the last item finds the highest name first.
            Dim lbXsds As New ListBox
            With lbXsds
                .Sorted = True
                With .Items
                    .Clear()
                    If fiTemp.Length > 0 Then
                        Dim i1 As Integer
                        Dim lsItem As String
                        For i1 = 0 To fiTemp.Length - 1
                            lsItem = fiTemp(i1).Name
                            .Add(lsItem)
                        Next i1
                    End If
                End With
                If .Items.Count > 0 Then
                    Dim ts1 As String
                    Dim i2 As Integer
                    ' Each name is reduced to the text between the first underscore and ".xsd",
                    ' e.g. "APEX_2.1.XSD" gives "2.1". The first one from the top starting with
                    ' the wanted version plus a dot wins. With 1.3, 2.0 and 2.1 present and
                    ' version 2, 2.1 is chosen.
                    For i2 = .Items.Count - 1 To 0 Step -1
                        ts1 = .Items(i2).ToString
                        If ts1 <> "" Then
                            If ts1.IndexOf("_") > 0 Then
                                If ts1.ToLower.EndsWith(".xsd") Then
                                    ts1 = ts1.Substring(ts1.IndexOf("_") + 1)
                                    ts1 = ts1.Substring(0, ts1.Length - 4)
                                    If ts1.StartsWith(lsWriteApexVersion & ".") Then
                                        lsXsdFile = gsDirConfigCentraal & .Items(i2).ToString
                                        Exit For
                                    End If
                                End If
                            End If
                        End If
                    Next i2
                End If
                ' If no schema matches the version, the highest-sorting file is used anyway rather
                ' than failing.
                If lsXsdFile = "" Then
                    lsXsdFile = gsDirConfigCentraal & .Items(.Items.Count - 1).ToString
                End If
            End With
        End If
        'Specifieke TimeOuts, Software naam doorgeven
        With APEX
            .TimeOutAccept = 10
            .SoftwareNaam = gsSoftwareNaam
            .Icon = frmHoofdmenu.Icon
            .ShowMessage = ShowMessages
            If gbMakeDataDump = True Then
                .LogFile = gsDirConfig & gsNameLogFile
            End If
            ' Only the version 2 call receives StatusInfo and the document arguments; with version
            ' 1, liNrDocumentsData and DocumentsData are left as passed.
            If lsWriteApexVersion = "1" Then
                WriteApexResult = .CreateApexXMLFromASBorECBFile(FileName, lsApexFile, _
                                                                lsXsdFile, _
                                                                gsDirProjectAktueel, _
                                                                RALVORIA.APEX.RALVORIA_ApeX_Functions.CreateApexXMLFromAPRFile_ModeCreate.standalone)
            Else
                WriteApexResult = .CreateApexXMLFromASBorECBFileV20(FileName, lsApexFile, _
                                                                lsXsdFile, _
                                                                gsDirProjectAktueel, _
                                                                RALVORIA.APEX.RALVORIA_ApeX_Functions.CreateApexXMLFromAPRFile_ModeCreate.standalone, _
                                                                StatusInfo, liNrDocumentsData, DocumentsData)
            End If
            ' Only a created file or a "no data" result counts as success; every other result code
            ' returns False.
            If (WriteApexResult.Code <> RALVORIA.APEX.RALVORIA_ApeX_Functions.CreateApexXMLFromDataFile_ResultCode.FileCreated) And _
                (WriteApexResult.Code <> RALVORIA.APEX.RALVORIA_ApeX_Functions.CreateApexXMLFromDataFile_ResultCode.NoDataOrDataIncorrect) Then
                If ShowMessages = True Then
                End If
                Return False
            Else
                ' "No data" still returns True, but FileCreated stays empty, so callers must check
                ' it before using the output.
                If WriteApexResult.Code = RALVORIA.APEX.RALVORIA_ApeX_Functions.CreateApexXMLFromDataFile_ResultCode.NoDataOrDataIncorrect Then
                    MsgBox(TEKST(3245) & " " & lsApexFile, MsgBoxStyle.OkOnly)
                Else
                    'Copy Apex-file to archive-directory project
                    If File.Exists(lsApexFile) = True Then
                        FileCreated = lsApexFile
                    End If
                End If
            End If
        End With
        Return True
    End Function
#End Region 'Overige Data Schrijven


#Region "Repareer issues"

    ''' <summary>
    ''' Fills in missing numbers (field 37) on source records (KEYFLD "2") in FLDS, then fills
    ''' detection records in gs14Records that lack field 2. Index 0 of FLDS is skipped in both
    ''' passes.
    ''' </summary>
    Public Sub RepairBronIndex()
        Try
            Dim l As Short
            Dim maxIndex As Short = 0
            Dim index As Integer
            ' A number that is not an integer makes Integer.Parse throw, and a highest number
            ' above 32767 overflows the Short; the Catch then ends the repair, writing the
            ' error to the dump but without the log entry.
            For l = 1 To FLDS.Length - 1
                ' First pass: find the highest existing number among source records, ignoring
                ' empty slots and empty fields.
                If Not String.IsNullOrEmpty(FLDS(l)) Then
                    Dim lsStrIndex As String = GetField(FLDS(l), _
                                                37)
                    If lsStrIndex <> "" And _
                        KEYFLD(l) = "2" Then
                        index = Integer.Parse(lsStrIndex)
                        If maxIndex < index Then
                            maxIndex = CShort(index)
                        End If
                    End If
                End If
            Next
            ' Each source without a number gets its own value, counting up from one above the
            ' highest existing number. With numbers 3 and 7 in use, the empty ones become 8, 9, ...
            maxIndex = maxIndex + 1S
            ' nextIndex is a separate counter so that maxIndex keeps the first newly handed-out
            ' value for the detection records below.
            Dim nextIndex As Short = maxIndex
            For l = 1 To FLDS.Length - 1
                If Not String.IsNullOrEmpty(FLDS(l)) Then
                    Dim lsStrIndex As String = GetField(FLDS(l), _
                                                37)
                    If lsStrIndex = "" And _
                        KEYFLD(l) = "2" Then
                        SetField(FLDS(l), 37, nextIndex.ToString())
                        nextIndex = nextIndex + 1S
                    End If
                End If
            Next

            'Controleer gs14Records

            For i As Integer = 0 To gs14Records.Length - 1
                ' Detection records with an empty field 2 all receive maxIndex, i.e. one above the
                ' highest number found in the first pass, the same value the first unnumbered
                ' source got.
                Dim indexdetect = GetField(gs14Records(i), _
                                              2)
                If indexdetect = "" Then
                    SetField(gs14Records(i), _
                             2, _
                             maxIndex.ToString())
                End If

            Next

            ' Success is both written to the dump and logged centrally with the project name.
            ToDump("BronIndex Error reparatie uitgevoerd")
            Dim lsBericht As String = "Project: " & gsProjnaam & _
                                        "-> reparatie uitgevoerd"
            gsRALVORIAAlgemeen.LogToDBdirect(gsSoftwareNaam, gsVersie, _
                  gsSerienumLicentie, _
                  gsRALVORIAAlgemeen.CompanyName, gsRALVORIAAlgemeen.CompanyGCSID, _
                  gsSoftwareNaam & " BronIndex Error", _
                  lsBericht, 4, 99, gsLogPermission)
        Catch ex As Exception
            ' Any exception leaves the work done so far in place. Records already numbered are not
            ' rolled back.
            ToDump("BronIndex reparatie mislukt: " & ex.Message)
        End Try
    End Sub


#End Region

End Module

' Converts laboratory settings from a single source INI file into two target INI files, and
' declares small data shapes for analysis projects, samples, results and call outcomes.
' ConvertLaboratoryINI first checks which of these INI files exist in the profile folder and in
' the central folder. It then picks one source file and writes a laboratory file holding four
' program names and the executable path. Next it writes one numbered section per program into a
' profile file. Files referenced by a program are copied into the central config folder, and their
' entries are repointed there. A Boolean helper tests the application title against four fixed
' names.
Imports System.CodeDom
Imports RALVORIA
Imports System.Xml
Imports System.Windows.Forms

Imports System.Text
Imports System.IO
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic

Imports System.Xml.XPath
Imports RALVORIA.General
Imports Loader

Partial Public Class Algemeen

    ''' <summary>
    ''' DirConfig and DirConfigCentral are joined to file names by plain concatenation, so each must
    ''' already end with a path separator. All target files go into the one folder the source file
    ''' was found in.
    ''' </summary>
    Public Sub ConvertLaboratoryINI(ByVal DirCommunication As String, ByVal DirConfig As String, ByVal DirConfigCentral As String)

        ' Zoek eerst naar de klant specifieke Laboratorium.ini
        'First is the customer specific file: ProfielLaboratorium.ini (only excists at customer system)
        ' dan de oude centrale  Laboratorium.ini
        '  and the central file: Laboratorium.ini (used at both)
        '  Als die niet bestaan verlaat dan deze Sub
        ' then the no profile specific central file: GB-TSD II Laboratorium.ini (file should not exist)
        ' if all are not existing then exit

        If (System.IO.File.Exists(DirConfig & DefBestandsnaamProfielLaboratoryini) _
            Or System.IO.File.Exists(DirConfigCentral & DefBestandsnaamProfielLaboratoryiniDefault)) _
            And (System.IO.File.Exists(DirConfig & DefBestandsnaamLaboratoryini) _
            Or System.IO.File.Exists(DirConfigCentral & DefBestandsnaamLaboratoryiniDefault)) Then
            ' Reached when a profile file exists in either folder and a laboratory file exists in
            ' either folder; both targets are present, so nothing is converted.
            Exit Sub
        End If

        ' The source file is needed even when only one of the two target files is missing, because
        ' both targets are filled from it.
        If Not System.IO.File.Exists(DirConfig & DefBestandsnaamGBTSDIILaboratoryini) _
            And Not System.IO.File.Exists(DirConfigCentral & DefBestandsnaamGBTSDIILaboratoryiniDefault) Then
            Exit Sub
        End If

        ' Maak nu een goeie namen van de bestaande laboratorium ini
        Dim GBTSDII_ini As iniFile
        ' DirConfigProfile records which folder the source came from; both target files are
        ' created in that same folder, not always in DirConfig.
        Dim DirConfigProfile As String = ""
        If System.IO.File.Exists(DirConfig & DefBestandsnaamGBTSDIILaboratoryini) Then
            GBTSDII_ini = New iniFile(DirConfig & DefBestandsnaamGBTSDIILaboratoryini)
            DirConfigProfile = DirConfig
        Else
            ' The central default is used only when DirConfig holds no source, e.g. a system with
            ' only the central source file gets its target files in DirConfigCentral.
            GBTSDII_ini = New iniFile(DirConfigCentral & DefBestandsnaamGBTSDIILaboratoryiniDefault)
            DirConfigProfile = DirConfigCentral
        End If

        ' Both Name and File of the executable section must be non-empty; Or evaluates both reads,
        ' and either blank value ends the method before any file is written.
        If GBTSDII_ini.GetString(DefGBTSDIILaboratoryEXE, "Name", "") = "" _
            Or GBTSDII_ini.GetString(DefGBTSDIILaboratoryEXE, "File", "") = "" Then
            Exit Sub
        End If

        ' Created only if absent, so an existing laboratory file in the chosen folder is never
        ' overwritten, while the profile file below may still be generated.
        If Not System.IO.File.Exists(DirConfigProfile & DefBestandsnaamLaboratoryini) Then
            ' Maak eerst de centrale  Laboratorium.ini
            Dim LaboratoryINI As iniFile
            LaboratoryINI = New iniFile(DirConfigProfile & DefBestandsnaamLaboratoryini)
            ' Each of the four fixed target sections takes its Name from a different source
            ' section; a missing source value is written as an empty string.
            LaboratoryINI.WriteString("I1930-PROGRAMMA1", "Name", GBTSDII_ini.GetString(DefGBTSDIILaboatoryPROGRAMMA90, "Name", ""))
            LaboratoryINI.WriteString("J2000-PROGRAMMA2", "Name", GBTSDII_ini.GetString(DefGBTSDIILaboatoryPROGRAMMA50, "Name", ""))
            LaboratoryINI.WriteString("K1930-PROGRAMMA3", "Name", GBTSDII_ini.GetString(DefGBTSDIILaboatoryPROGRAMMA56, "Name", ""))
            LaboratoryINI.WriteString("L1930-PROGRAMMA4", "Name", GBTSDII_ini.GetString(DefGBTSDIILaboatoryPROGRAMMA66, "Name", ""))

            ' The default here is DirConfigCentral, but on this path the earlier check already
            ' guarantees a non-empty File value in the source.
            LaboratoryINI.WriteString("B020Z-LABORATORIUM", "File", GBTSDII_ini.GetString(DefGBTSDIILaboratoryEXE, "File", DirConfigCentral))


        End If

        ' Programs are copied only when the profile file is absent; otherwise the method ends here
        ' without touching it.
        If Not System.IO.File.Exists(DirConfigProfile & DefBestandsnaamProfielLaboratoryini) Then
            'Kopieer nu alle gegevens van de GB-TSD II Laboratorium.ini naar de specifieke ProfielLaboratorium.ini
            Dim iINI As Integer
            Dim LaboratoryProfileINI As iniFile
            LaboratoryProfileINI = New iniFile(DirConfigProfile & DefBestandsnaamProfielLaboratoryini)

            'Vul aantal programma's
            iINI = 0
' Loop label: each pass handles program number iINI, starting at 1, and the GoTo at the end of the
' block jumps back here.
CONTINU_1:
            iINI = iINI + 1

            ' The listing key suffixed with the number decides whether program iINI exists. The
            ' first empty value ends the whole method, so numbering must be contiguous: with
            ' programs 1, 2 and 4 listed, only 1 and 2 are copied.
            Dim PrgTemp As String = GBTSDII_ini.GetString(DefGBTSDIIAantalProgs & iINI.ToString(), ResourceLoader.DecryptString(33328), "")
            If PrgTemp = "" Then Exit Sub

            ' Programma-Name and File default to PrgTemp when the program section lacks them, so a
            ' program that is only listed still gets both keys.
            LaboratoryProfileINI.WriteString(DefProfielLaboratoryiniProgramma & iINI.ToString(), "Programma-Name", GBTSDII_ini.GetString(DefGBTSDIILaboratoryProgramma & iINI.ToString(), "Programma-Name", PrgTemp))
            LaboratoryProfileINI.WriteString(DefProfielLaboratoryiniProgramma & iINI.ToString(), "File", GBTSDII_ini.GetString(DefGBTSDIILaboratoryProgramma & iINI.ToString(), "File", PrgTemp))
            LaboratoryProfileINI.WriteString(DefProfielLaboratoryiniProgramma & iINI.ToString(), "EquipmentID", GBTSDII_ini.GetString(DefGBTSDIILaboratoryProgramma & iINI.ToString(), "EquipmentID", ""))
            LaboratoryProfileINI.WriteString(DefProfielLaboratoryiniProgramma & iINI.ToString(), "SampleTypeID", GBTSDII_ini.GetString(DefGBTSDIILaboratoryProgramma & iINI.ToString(), "SampleTypeID", ""))
            LaboratoryProfileINI.WriteString(DefProfielLaboratoryiniProgramma & iINI.ToString(), "MethodID", GBTSDII_ini.GetString(DefGBTSDIILaboratoryProgramma & iINI.ToString(), "MethodID", ""))
            LaboratoryProfileINI.WriteString(DefProfielLaboratoryiniProgramma & iINI.ToString(), "ResearchtypeID", GBTSDII_ini.GetString(DefGBTSDIILaboratoryProgramma & iINI.ToString(), "ResearchtypeID", ResourceLoader.DecryptString(33904)))
            LaboratoryProfileINI.WriteString(DefProfielLaboratoryiniProgramma & iINI.ToString(), "LaboratoryprojectID", GBTSDII_ini.GetString(DefGBTSDIILaboratoryProgramma & iINI.ToString(), "LaboratoryprojectID", ""))
            ' These keys are copied verbatim with empty defaults, in the same way as the plain key
            ' copies above.
            LaboratoryProfileINI.WriteString(ResourceLoader.DecryptString(34010) & iINI.ToString(), ResourceLoader.DecryptString(34038), GBTSDII_ini.GetString(ResourceLoader.DecryptString(34064) & iINI.ToString(), ResourceLoader.DecryptString(34092), ""))
            LaboratoryProfileINI.WriteString(ResourceLoader.DecryptString(34118) & iINI.ToString(), ResourceLoader.DecryptString(34146), GBTSDII_ini.GetString(ResourceLoader.DecryptString(34186) & iINI.ToString(), ResourceLoader.DecryptString(34214), ""))
            LaboratoryProfileINI.WriteString(ResourceLoader.DecryptString(34254) & iINI.ToString(), ResourceLoader.DecryptString(34282), GBTSDII_ini.GetString(ResourceLoader.DecryptString(34304) & iINI.ToString(), ResourceLoader.DecryptString(34332), ""))

            'START File ccopy
            Dim StringFromIni As String
            ' QueryFile, TemplateFile, TemplateFileReport and AidRegistratieXMLFile each go
            ' through the same copy step. An existing source file is copied into DirConfigCentral
            ' unless a file with that name is already there.
            StringFromIni = GBTSDII_ini.GetString(DefGBTSDIILaboratoryProgramma & iINI.ToString(), "QueryFile", "")
            ''QueryFile=C:\LAYER\TSDCONFIG\Query-3.TXT <<< old
            ' stays or changes to MappingQuery-x.XML
            ''QueryFile=MappingQuery-3.XML <<< new
            Dim iLength As Integer
            iLength = 0
            ' iLength only flags whether the referenced file exists; a blank or missing reference
            ' is written to the profile unchanged.
            If StringFromIni = "" OrElse Not System.IO.File.Exists(StringFromIni) Then
                iLength = 0
            Else
                iLength = 1
            End If
            If iLength <> 0 Then
                Dim path As String = ""
                Dim fileName As String = ""

                On Error Resume Next
                ' Splits at the last backslash: for C:\LAYER\TSDCONFIG\Query-3.TXT, path is
                ' C:\LAYER\TSDCONFIG\ and fileName is Query-3.TXT. With no backslash LastIndexOf
                ' gives -1, so path is empty and fileName is the whole string.
                path = StringFromIni.Substring(0, StringFromIni.LastIndexOf("\") + 1)
                fileName = StringFromIni.Substring(StringFromIni.LastIndexOf("\") + 1)
                On Error GoTo 0


                If fileName <> "" Then
                    If Not System.IO.File.Exists(DirConfigCentral & fileName) Then
                        ' Overwrite is passed as true, but the copy runs only when the target is
                        ' absent, so an existing central file with the same name is kept instead
                        ' of the source.
                        System.IO.File.Copy(path & fileName, DirConfigCentral & fileName, True)
                    End If
                    ' Unlike the other three references, QueryFile is stored as the bare file
                    ' name, e.g. Query-3.TXT, without the DirConfigCentral prefix.
                    StringFromIni = fileName
                End If
            End If
            'End
            LaboratoryProfileINI.WriteString(DefProfielLaboratoryiniProgramma & iINI.ToString(), "QueryFile", StringFromIni)
            LaboratoryProfileINI.WriteString(DefProfielLaboratoryiniProgramma & iINI.ToString(), "Programmafilter", GBTSDII_ini.GetString(DefGBTSDIILaboratoryProgramma & iINI.ToString(), "Programmafilter", ""))
            LaboratoryProfileINI.WriteString(DefProfielLaboratoryiniProgramma & iINI.ToString(), "BESTCHECK", GBTSDII_ini.GetString(DefGBTSDIILaboratoryProgramma & iINI.ToString(), "BESTCHECK", ""))
            LaboratoryProfileINI.WriteString(DefProfielLaboratoryiniProgramma & iINI.ToString(), "ANALIST", GBTSDII_ini.GetString(DefGBTSDIILaboratoryProgramma & iINI.ToString(), "ANALIST", ""))
            LaboratoryProfileINI.WriteString(ResourceLoader.DecryptString(34910) & iINI.ToString(), ResourceLoader.DecryptString(34938), GBTSDII_ini.GetString(ResourceLoader.DecryptString(34984) & iINI.ToString(), ResourceLoader.DecryptString(35012), ""))

            'START File ccopy
            StringFromIni = GBTSDII_ini.GetString(DefGBTSDIILaboratoryProgramma & iINI.ToString(), "TemplateFile", "")
            ''TemplateFile=C:\MyDocs\Lab-data\XML-GBA-Cr6-m.xml  <<< old
            ' stays or changes to MappingCR6GBA.XML
            ''TemplateFile=MappingCR6GBA.XML <<< new
            iLength = 0
            If StringFromIni = "" OrElse Not System.IO.File.Exists(StringFromIni) Then
                iLength = 0
            Else
                iLength = 1
            End If
            If iLength <> 0 Then
                Dim path As String = ""
                Dim fileName As String = ""

                On Error Resume Next
                path = StringFromIni.Substring(0, StringFromIni.LastIndexOf("\") + 1)
                fileName = StringFromIni.Substring(StringFromIni.LastIndexOf("\") + 1)
                On Error GoTo 0


                If fileName <> "" Then
                    If Not System.IO.File.Exists(DirConfigCentral & fileName) Then
                        System.IO.File.Copy(path & fileName, DirConfigCentral & fileName, True)
                    End If
                    StringFromIni = DirConfigCentral & fileName
                End If
            End If
            'END
            LaboratoryProfileINI.WriteString(DefProfielLaboratoryiniProgramma & iINI.ToString(), "TemplateFile", StringFromIni)

            'START File ccopy
            StringFromIni = GBTSDII_ini.GetString(DefGBTSDIILaboratoryProgramma & iINI.ToString(), "TemplateFileReport", "")
            ''TemplateFile=C:\MyDocs\Lab-data\XML-GBA-Cr6-m.xml  <<< old
            ' stays or changes to MappingCR6GBA.XML
            ''TemplateFile=MappingCR6GBA.XML <<< new
            iLength = 0
            If StringFromIni = "" OrElse Not System.IO.File.Exists(StringFromIni) Then
                iLength = 0
            Else
                iLength = 1
            End If
            If iLength <> 0 Then
                Dim path As String = ""
                Dim fileName As String = ""

                On Error Resume Next
                path = StringFromIni.Substring(0, StringFromIni.LastIndexOf("\") + 1)
                fileName = StringFromIni.Substring(StringFromIni.LastIndexOf("\") + 1)
                On Error GoTo 0


                If fileName <> "" Then
                    If Not System.IO.File.Exists(DirConfigCentral & fileName) Then
                        System.IO.File.Copy(path & fileName, DirConfigCentral & fileName, True)
                    End If
                    ' Same full-path rewrite as for TemplateFile, so the report template also
                    ' points into DirConfigCentral after a copy.
                    StringFromIni = DirConfigCentral & fileName
                End If
            End If
            'END
            LaboratoryProfileINI.WriteString(DefProfielLaboratoryiniProgramma & iINI.ToString(), "TemplateFileReport", StringFromIni)

            'Copy qf files
            'AidRegistratie
            ' stays or changes to MappingMetadataOpdrachtXML.XML
            ''TemplateFile=MappingMetadataOpdrachtXML.XML
            'START File ccopy
            StringFromIni = GBTSDII_ini.GetString(DefGBTSDIILaboratoryProgramma & iINI.ToString(), "AidRegistratieXMLFile", "")
            iLength = 0
            If StringFromIni = "" OrElse Not System.IO.File.Exists(StringFromIni) Then
                iLength = 0
            Else
                iLength = 1
            End If
            If iLength <> 0 Then
                Dim path As String = ""
                Dim fileName As String = ""

                On Error Resume Next
                path = StringFromIni.Substring(0, StringFromIni.LastIndexOf("\") + 1)
                fileName = StringFromIni.Substring(StringFromIni.LastIndexOf("\") + 1)
                On Error GoTo 0


                If fileName <> "" Then
                    If Not System.IO.File.Exists(DirConfigCentral & fileName) Then
                        System.IO.File.Copy(path & fileName, DirConfigCentral & fileName, True)
                    End If
                    ' The registration file reference is also rewritten to its full path in
                    ' DirConfigCentral.
                    StringFromIni = DirConfigCentral & fileName
                End If
            End If
            'END
            LaboratoryProfileINI.WriteString(DefProfielLaboratoryiniProgramma & iINI.ToString(), "AidRegistratieXMLFile", StringFromIni)
            ' This key falls back to a resource string rather than an empty string when the source
            ' lacks it.
            LaboratoryProfileINI.WriteString(DefProfielLaboratoryiniProgramma & iINI.ToString(), "LetOpDubbeleSchrijfProtocol", GBTSDII_ini.GetString(DefGBTSDIILaboratoryProgramma & iINI.ToString(), "LetOpDubbeleSchrijfProtocol", ResourceLoader.DecryptString(35554)))

            ' These two values are not read from the source INI. They come from
            ' GetLaboratoryCommunicationFolder relative to DirCommunication and pass through
            ' ProperPath; the call receives the same arguments on every pass.
            StringFromIni = GetLaboratoryCommunicationFolder(ResourceLoader.DecryptString(35560), DirCommunication)
            LaboratoryProfileINI.WriteString(ResourceLoader.DecryptString(35580) & iINI.ToString(), ResourceLoader.DecryptString(35608), ProperPath(StringFromIni))
            StringFromIni = GetLaboratoryCommunicationFolder(ResourceLoader.DecryptString(35642), DirCommunication)
            LaboratoryProfileINI.WriteString(ResourceLoader.DecryptString(35660) & iINI.ToString(), ResourceLoader.DecryptString(35688), ProperPath(StringFromIni))
            LaboratoryProfileINI.WriteString(ResourceLoader.DecryptString(35742) & iINI.ToString(), ResourceLoader.DecryptString(35770), GBTSDII_ini.GetString(ResourceLoader.DecryptString(35788) & iINI.ToString(), ResourceLoader.DecryptString(35816), ""))
            LaboratoryProfileINI.WriteString(ResourceLoader.DecryptString(35834) & iINI.ToString(), ResourceLoader.DecryptString(35862), GBTSDII_ini.GetString(ResourceLoader.DecryptString(35880) & iINI.ToString(), ResourceLoader.DecryptString(35908), ""))
            LaboratoryProfileINI.WriteString(ResourceLoader.DecryptString(35926) & iINI.ToString(), ResourceLoader.DecryptString(35954), GBTSDII_ini.GetString(ResourceLoader.DecryptString(35980) & iINI.ToString(), ResourceLoader.DecryptString(36008), ""))
            LaboratoryProfileINI.WriteString(ResourceLoader.DecryptString(36034) & iINI.ToString(), ResourceLoader.DecryptString(36062), GBTSDII_ini.GetString(ResourceLoader.DecryptString(36094) & iINI.ToString(), ResourceLoader.DecryptString(36122), ""))
            ' Last key of the program section; like the key above, its default is a resource
            ' string rather than empty.
            LaboratoryProfileINI.WriteString(ResourceLoader.DecryptString(36154) & iINI.ToString(), ResourceLoader.DecryptString(36182), GBTSDII_ini.GetString(ResourceLoader.DecryptString(36218) & iINI.ToString(), ResourceLoader.DecryptString(36246), ResourceLoader.DecryptString(36282)))


            ' Unconditional jump back to the label. The loop stops only through the Exit Sub on an
            ' empty listing entry, which also ends the method.
            GoTo CONTINU_1
        End If


    End Sub

    ''' <summary>
    ''' Explicit values make OK the zero value, so a default ResultFunctionSubCall starts with state
    ''' OK and message Nothing.
    ''' </summary>
    Public Enum ResultFunctionSubCallState
        OK = 0
        NOTOK = 1

    End Enum
    ''' <summary>
    ''' Pairs a status with a message text so a call can report both outcome and reason in one
    ''' value.
    ''' </summary>
    Public Structure ResultFunctionSubCall
        Dim state As ResultFunctionSubCallState
        Dim message As String
    End Structure

    ''' <summary>
    ''' All fields are strings except Index, which is a Long; dates are kept as text too, so no date
    ''' parsing happens in this structure.
    ''' </summary>
    Public Structure DefAnalyseprojecten1
        Dim Bestandsnaam As String
        Dim IDOpdracht As String
        Dim IdOpdrachtLaboratorium As String
        Dim Klantcode As String
        Dim Certificaatnummer As String
        Dim CertificaatDatum As String
        Dim ProjectCode As String
        Dim ProjectNaam As String

        Dim ContactpersoonNaam As String
        Dim DatumLabopdracht As String
        Dim DatumOntvangstLabOpdracht As String

        Dim ProjectCoordinatorLab As String
        Dim Ordernummer As String
        Dim Opmerking As String
        Dim Status As String

        Dim Index As Long
    End Structure

    ''' <summary>
    ''' IndexKoppelAnalyseprojecten is a Long, the same type as DefAnalyseprojecten1.Index, while
    ''' this structure's own Index is an Integer.
    ''' </summary>
    Public Structure DefAnalysemonsters1

        Dim Index As Integer
        Dim IndexKoppelAnalyseprojecten As Long

        Dim idAnlMons As String
        Dim idAnlMonsLaboratorium As String
        Dim AnlMonsCertificaatNummer As String
        Dim AnlMons As String 'number for TSD to rule out more samples



    End Structure

    ''' <summary>
    ''' IndexKoppelAnalysemonsters is a Long although DefAnalysemonsters1.Index is an Integer;
    ''' Meetwaarde is held as text, not as a number.
    ''' </summary>
    Public Structure DefAnalyseResultaten1
        Dim Index As Integer
        Dim IndexKoppelAnalysemonsters As Long

        Dim AnalyseNaam As String
        Dim Meetwaarde As String
    End Structure

    ''' <summary>
    ''' Compares the lowercased AppTitle with four fixed lowercase titles and ORs the results. The
    ''' match is therefore case-insensitive on AppTitle, and any other title returns False.
    ''' </summary>
    Public Function IsyriLinrVelsaviaRapportage() As Boolean

        Dim b As Boolean = IIf(AppTitle.ToLower = "mxf4tlxl2naan-min1fas12-gewicht1-gewicht2-aan", True, False)
        b = b Or IIf(AppTitle.ToLower = "mxf4tlxl2naangew-min1fas12-gewicht1-gewicht2-uit", True, False)
        b = b Or IIf(AppTitle.ToLower = "mxf4tlxl2naangewmincertmb-gewicht1-gewicht2-aan", True, False)
        b = b Or IIf(AppTitle.ToLower = "mxf4tlxl2naangewmincertmb-gewicht1-gewicht2-uit", True, False)

        Return b
    End Function

    ''' <summary>
    ''' Private, so only code inside Algemeen can use it; a new value has Text Nothing and Number 0.
    ''' </summary>
    Private Structure AnalysisRecord
        Public Text As String
        Public Number As Integer
    End Structure

End Class

Imports System.IO
Imports System.Xml.Linq

Partial Public Class RALVORIA_ApeX_Functions

    ''' <summary>Writes a project file as APEX XML version 1.0.</summary>
    Public Function CreateApexXMLFromASBorECBFile(ByVal DataFile As String, ByVal ApexFile As String, ByVal XsdFile As String, ByVal DirProject As String, ByVal ModeCreate As CreateApexXMLFromAPRFile_ModeCreate) As CreateApexXMLFromDataFile_Result
        Dim liNrDocuments As Integer
        Dim lsDocuments() As String = Nothing
        Return CreateApexXml(DataFile, ApexFile, XsdFile, DirProject, "1.0", Nothing, liNrDocuments, lsDocuments)
    End Function

    ''' <summary>
    ''' Writes a project file as APEX XML version 2.0: also the milestone status (StatusInfo's
    ''' Status and StatusCode, when given) and the project's documents, the drawings (54-records)
    ''' and photos (10-records) found in DirProject. Documents returns their paths, 1-based.
    ''' </summary>
    Public Function CreateApexXMLFromASBorECBFileV20(ByVal DataFile As String, ByVal ApexFile As String, ByVal XsdFile As String, ByVal DirProject As String, ByVal ModeCreate As CreateApexXMLFromAPRFile_ModeCreate, ByVal StatusInfo As Object, ByRef NrDocuments As Integer, ByRef Documents() As String) As CreateApexXMLFromDataFile_Result
        Return CreateApexXml(DataFile, ApexFile, XsdFile, DirProject, "2.0", StatusInfo, NrDocuments, Documents)
    End Function

    ''' <summary>
    ''' The XML holds every line of the project file as a Record with its "|"-separated fields
    ''' as F elements, so that the file is written back unchanged. An empty project file, or XML
    ''' that the XSD rejects, gives NoDataOrDataIncorrect and no file.
    ''' </summary>
    Private Function CreateApexXml(ByVal DataFile As String, ByVal ApexFile As String, ByVal XsdFile As String, ByVal DirProject As String, ByVal Version As String, ByVal StatusInfo As Object, ByRef NrDocuments As Integer, ByRef Documents() As String) As CreateApexXMLFromDataFile_Result
        Dim lResult As New CreateApexXMLFromDataFile_Result With {.Code = CreateApexXMLFromDataFile_ResultCode.Failed, .Message = ""}
        NrDocuments = 0
        ReDim Documents(0)
        If Not mbActivated Then Return lResult
        If Not File.Exists(DataFile) Then
            lResult.Message = "Bestand niet gevonden: " & DataFile
            Melding(lResult.Message)
            Return lResult
        End If
        Dim lsLines As List(Of String) = File.ReadAllLines(DataFile, System.Text.Encoding.Default).Where(Function(l) l <> "").ToList
        If lsLines.Count = 0 Then
            lResult.Code = CreateApexXMLFromDataFile_ResultCode.NoDataOrDataIncorrect
            lResult.Message = "Geen gegevens in " & DataFile
            ToLog(lResult.Message)
            Return lResult
        End If

        Dim lsExtension As String = Path.GetExtension(DataFile).TrimStart("."c).ToUpper
        Dim lRoot As New XElement("ApexProject",
                                  New XAttribute("Version", Version),
                                  New XAttribute("ProjectType", If(lsExtension = "ECB", TypeOfASBProject.Eindcontrole, TypeOfASBProject.Inventarisatie).ToString),
                                  New XAttribute("ProjectCode", Path.GetFileNameWithoutExtension(DataFile)),
                                  New XAttribute("Created", Format(Now, "yyyy-MM-ddTHH:mm:ss")))
        If Not IsNothing(StatusInfo) AndAlso (Not String.IsNullOrEmpty(StatusInfo.Status) OrElse Not String.IsNullOrEmpty(StatusInfo.StatusCode)) Then
            lRoot.Add(New XElement("Status", New XAttribute("Status", If(StatusInfo.Status, "")), New XAttribute("StatusCode", If(StatusInfo.StatusCode, ""))))
        End If
        For Each lsLine As String In lsLines
            lRoot.Add(New XElement("Record", lsLine.Split("|"c).Select(Function(f) New XElement("F", f))))
        Next
        If Version = "2.0" Then
            For Each lsLine As String In lsLines
                If lsLine.StartsWith("54|") OrElse lsLine.StartsWith("10|") Then
                    Dim lsFile As String = lsLine.Split("|"c)(2).Trim
                    If lsFile <> "" AndAlso File.Exists(DirProject & lsFile) Then
                        NrDocuments += 1
                        ReDim Preserve Documents(NrDocuments)
                        Documents(NrDocuments) = DirProject & lsFile
                        lRoot.Add(New XElement("Document", New XAttribute("File", lsFile)))
                    End If
                End If
            Next
        End If

        Try
            lRoot.Save(ApexFile)
            Dim lsErrors As String = ValidateXml(ApexFile, XsdFile)
            If lsErrors <> "" Then
                File.Delete(ApexFile)
                lResult.Code = CreateApexXMLFromDataFile_ResultCode.NoDataOrDataIncorrect
                lResult.Message = lsErrors
                ToLog("XSD " & XsdFile & ": " & lsErrors)
                Return lResult
            End If
        Catch ex As Exception
            lResult.Message = ex.Message
            Melding(ex.Message)
            Return lResult
        End Try
        ToLog("Created " & ApexFile)
        lResult.Code = CreateApexXMLFromDataFile_ResultCode.FileCreated
        Return lResult
    End Function

    ''' <summary>
    ''' The lines of an APEX XML project file and its root, after the XSD check. Message tells
    ''' why it is Nothing.
    ''' </summary>
    Private Function ReadApexXml(ByVal XmlFile As String, ByVal XsdFile As String, ByRef Root As XElement, ByRef Message As String) As List(Of String)
        Message = ""
        Root = Nothing
        Try
            If Not File.Exists(XmlFile) Then
                Message = "Bestand niet gevonden: " & XmlFile
                Return Nothing
            End If
            Message = ValidateXml(XmlFile, XsdFile)
            If Message <> "" Then Return Nothing
            Root = XElement.Load(XmlFile)
            Dim lsLines As List(Of String) = Root.Elements("Record").Select(Function(r) String.Join("|", r.Elements("F").Select(Function(f) f.Value))).ToList
            If Root.Name.LocalName <> "ApexProject" OrElse lsLines.Count = 0 Then
                Message = "Geen APEX-project: " & XmlFile
                Return Nothing
            End If
            Return lsLines
        Catch ex As Exception
            Message = ex.Message
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes the project file of an APEX XML file into Folder, named after the XML file without
    ''' "_APEX" ("P1_APEX.xml" gives "P1.ASB"). An empty Extension takes ASB or ECB from the
    ''' project type: the one given at New, or with InValue the one in the XML.
    ''' </summary>
    Public Function CreateASBFileFromApexXml(ByVal XmlFile As String, ByVal Extension As String, ByVal Folder As String, ByVal XsdFile As String, ByVal Voortgang As VoortGangStruct) As CreateASBFileFromApexXML_Result
        Dim lResult As New CreateASBFileFromApexXML_Result With {.Code = CreateASBFileFromApexXml_ResultCode.Result_Failed, .Message = ""}
        If Not mbActivated Then Return lResult
        ProgressShow(Voortgang, Path.GetFileName(XmlFile))
        Dim lRoot As XElement = Nothing
        Dim lsLines As List(Of String) = ReadApexXml(XmlFile, XsdFile, lRoot, lResult.Message)
        If IsNothing(lsLines) Then
            ProgressClose()
            lResult.Code = CreateASBFileFromApexXml_ResultCode.Result_NotValid
            Melding(lResult.Message)
            Return lResult
        End If
        If String.IsNullOrEmpty(Extension) Then
            If mProjectType = TypeOfASBProject.InValue Then
                Extension = ProjectExtension(CStr(lRoot.Attribute("ProjectType")))
            Else
                Extension = ProjectExtension(mProjectType.ToString)
            End If
        End If
        Dim lsName As String = Path.GetFileNameWithoutExtension(XmlFile)
        If lsName.ToUpper.EndsWith("_APEX") Then lsName = lsName.Substring(0, lsName.Length - 5)
        Dim lsFile As String = Folder & lsName & "." & Extension
        Try
            File.WriteAllText(lsFile, String.Join(vbCrLf, lsLines) & vbCrLf, System.Text.Encoding.Default)
        Catch ex As Exception
            ProgressClose()
            lResult.Message = ex.Message
            Melding(ex.Message)
            Return lResult
        End Try
        ProgressClose()
        ToLog("Created " & lsFile)
        lResult.Code = CreateASBFileFromApexXml_ResultCode.Result_Succes
        lResult.Message = lsFile
        Return lResult
    End Function

    ''' <summary>
    ''' Writes the report data file (.APR) of an APEX XML file into Folder. An XML file of a
    ''' higher main version than UseApexVersion is refused.
    ''' </summary>
    Public Function CreateAPRFileFromApexXml(ByVal XmlFile As String, ByVal Folder As String, ByVal XsdFile As String, ByVal Voortgang As VoortGangStruct, ByVal UseApexVersion As Integer) As CreateASBFileFromApexXML_Result
        Dim lRoot As XElement = Nothing
        Dim lsMessage As String = ""
        If mbActivated AndAlso Not IsNothing(ReadApexXml(XmlFile, XsdFile, lRoot, lsMessage)) Then
            Dim liVersion As Integer
            Integer.TryParse(CStr(lRoot.Attribute("Version")).Split("."c)(0), liVersion)
            If liVersion > UseApexVersion Then Return New CreateASBFileFromApexXML_Result With {.Code = CreateASBFileFromApexXml_ResultCode.Result_NotValid, .Message = "APEX versie " & CStr(lRoot.Attribute("Version"))}
        End If
        Return CreateASBFileFromApexXml(XmlFile, "APR", Folder, XsdFile, Voortgang)
    End Function

    ''' <summary>
    ''' Turns the APEX orders in OrderFolder (*.xml) into projects: DirProject\code\code.ASB (ECB
    ''' for final checks), with the XML moved beside it as code_APEX.xml. OrderType
    ''' "ASBESTINVENTARISATIONIMPORT" reads every XML file of an import folder; otherwise
    ''' OrderFolder is where the communication delivered the server's orders, the *_APEX.xml
    ''' files. An order whose project exists already stays.
    ''' An order that is not complete (not valid) is listed in InProgress. Both lists are 1-based.
    ''' </summary>
    Public Function GetInspectionOrders(ByVal OrderType As String, ByVal ServerIP As String, ByVal Nickname As String, ByVal Port As Integer, ByVal DirConfigCentral As String, ByVal DirProject As String, ByVal OrderFolder As String, ByRef Projects() As String, ByRef InProgress() As String) As Communication_Result
        Dim lResult As New Communication_Result With {.Code = 1, .Message = ""}
        Projects = New String() {""}
        InProgress = New String() {""}
        If Not mbActivated Then Return lResult
        ToLog("GetInspectionOrders " & OrderType & " " & Nickname & " " & OrderFolder)
        If String.IsNullOrEmpty(OrderFolder) OrElse Not Directory.Exists(OrderFolder) Then
            lResult.Message = "Map niet gevonden: " & OrderFolder
            Return lResult
        End If
        Dim lsXsd As String = LatestXsd(DirConfigCentral)
        Dim lsExtension As String = If(mProjectType = TypeOfASBProject.Eindcontrole OrElse ConversionType = DataConversionType.FromXmlToDatas_EindControle, "ECB", "ASB")
        Dim lsSuffix As String = If(OrderType.ToUpper.EndsWith("IMPORT"), ".xml", "_apex.xml")
        For Each lsXml As String In Directory.GetFiles(OrderFolder).Where(Function(f) f.ToLower.EndsWith(lsSuffix))
            Dim lRoot As XElement = Nothing
            Dim lsMessage As String = ""
            Dim lsName As String = Path.GetFileNameWithoutExtension(lsXml)
            If lsName.ToUpper.EndsWith("_APEX") Then lsName = lsName.Substring(0, lsName.Length - 5)
            If IsNothing(ReadApexXml(lsXml, lsXsd, lRoot, lsMessage)) Then
                InProgress = InProgress.Concat({lsName}).ToArray
                Continue For
            End If
            Dim lsFolder As String = DirProject & lsName & "\"
            If File.Exists(lsFolder & lsName & "." & lsExtension) Then Continue For
            Directory.CreateDirectory(lsFolder)
            If CreateASBFileFromApexXml(lsXml, lsExtension, lsFolder, lsXsd, New VoortGangStruct).Code = CreateASBFileFromApexXml_ResultCode.Result_Succes Then
                File.Copy(lsXml, lsFolder & lsName & "_APEX.xml", True)
                File.Delete(lsXml)
                Projects = Projects.Concat({lsName}).ToArray
            End If
        Next
        lResult.Code = 0
        Return lResult
    End Function

    ''' <summary>
    ''' Reads an exported project (APEX XML) as an earlier investigation: a 29-record (by the
    ''' inspector of the project, report number the project code, release date the export date,
    ''' title code and location) and a 62-record a source (2-record) with its description,
    ''' main group, asbestos type, amount, remarks and confirmation. Records62 is 1-based.
    ''' </summary>
    Public Function GetEerderOnderzoekRecords(ByVal XmlFile As String, ByRef Voortgang As VoortGangStruct, ByRef EerderOnderzoekItem As String, ByRef NrRecords62 As Integer, ByRef Records62() As String) As CreateASBFileFromApexXML_Result
        Dim lResult As New CreateASBFileFromApexXML_Result With {.Code = CreateASBFileFromApexXml_ResultCode.Result_Failed, .Message = ""}
        EerderOnderzoekItem = ""
        NrRecords62 = 0
        ReDim Records62(0)
        If Not mbActivated Then Return lResult
        Dim lRoot As XElement = Nothing
        Dim lsLines As List(Of String) = ReadApexXml(XmlFile, LatestXsd(msDirConfig), lRoot, lResult.Message)
        If IsNothing(lsLines) Then
            lResult.Code = CreateASBFileFromApexXml_ResultCode.Result_NotValid
            Melding(lResult.Message)
            Return lResult
        End If
        Dim lsHeader() As String = lsLines(0).Split("|"c)
        Dim F As Func(Of String(), Integer, String) = Function(Fields, Nr) If(Nr <= Fields.Length, Fields(Nr - 1).Trim, "")
        Dim lsCode As String = CStr(lRoot.Attribute("ProjectCode"))
        Dim lsDate As String = ""
        Dim ldCreated As Date
        If Date.TryParse(CStr(lRoot.Attribute("Created")), ldCreated) Then lsDate = Format(ldCreated, "dd-MM-yyyy")
        Dim lsId As String = Format(Now, "yyyyMMddHHmmss")
        Dim lsTitle As String = (lsCode & " " & F(lsHeader, 4) & " " & F(lsHeader, 6)).Trim
        EerderOnderzoekItem = "29|" & F(lsHeader, 7) & "||||" & lsCode & "|" & lsDate & "||" & lsTitle & "|1|0|" & lsId & "|APEX|"
        For Each lsLine As String In lsLines.Skip(1)
            If Not lsLine.StartsWith("2|") Then Continue For
            Dim lsF() As String = lsLine.Split("|"c)
            Dim lsAsbestos As String = F(lsF, 16)
            If lsAsbestos <> "" Then lsAsbestos &= "##"
            NrRecords62 += 1
            ReDim Preserve Records62(NrRecords62)
            Records62(NrRecords62) = "62|" & (F(lsF, 2) & " " & F(lsF, 3)).Trim & "|" & F(lsF, 4) & "|" & lsAsbestos & "||" & F(lsF, 8) & "|" & F(lsF, 24) & "|" & lsId & "|" & F(lsF, 14) & "||"
        Next
        ToLog("EerderOnderzoek " & XmlFile & ": " & NrRecords62.ToString & " bronnen")
        lResult.Code = CreateASBFileFromApexXml_ResultCode.Result_Succes
        Return lResult
    End Function

End Class

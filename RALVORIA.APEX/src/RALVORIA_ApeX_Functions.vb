Imports System.IO
Imports System.Xml
Imports System.Xml.Schema

''' <summary>
''' The APEX exchange of a project. A project file (.ASB, .ECB) is written as an APEX XML file
''' (&lt;project&gt;_APEX.xml) and read back; orders delivered as APEX XML become projects; an
''' exported project becomes an earlier-investigation item. The XML is checked against the
''' APEX_*.XSD of the central config folder.
''' </summary>
Public Class RALVORIA_ApeX_Functions
    Implements IDisposable

    Private Const ActivationCodeApex As String = "RALVORIA-APEX-3H6V-P8D2-L5C1"

    Public Enum TypeOfASBProject
        Inventarisatie = 0
        Eindcontrole = 1
        ''' <summary>The type that the XML file itself gives.</summary>
        InValue = 2
    End Enum

    Public Enum DataConversionType
        FromXmlToDatas = 0
        FromXmlToDatas_EindControle = 1
        FromXmlToFiles = 2
        xmlToAsb = 3
        ASBtoAPEXXML = 4
    End Enum

    Public Enum CreateASBFileFromApexXml_ResultCode
        Result_Succes = 0
        Result_NotValid = 1
        Result_Failed = 2
    End Enum

    Public Enum CreateApexXMLFromDataFile_ResultCode
        FileCreated = 0
        NoDataOrDataIncorrect = 1
        Failed = 2
    End Enum

    Public Enum CreateApexXMLFromAPRFile_ModeCreate
        standalone = 0
    End Enum

    Public Structure Communication_Result
        Public Code As Integer
        Public Message As String
    End Structure

    Public Structure CreateASBFileFromApexXML_Result
        Public Code As CreateASBFileFromApexXml_ResultCode
        Public Message As String
    End Structure

    Public Structure CreateApexXMLFromDataFile_Result
        Public Code As CreateApexXMLFromDataFile_ResultCode
        Public Message As String
    End Structure

    ''' <summary>Visible shows a progress window while a file is converted.</summary>
    Public Structure VoortGangStruct
        Public Visible As Boolean
    End Structure

    Private mbActivated As Boolean
    Private msDirConfig As String = ""
    Private mProjectType As TypeOfASBProject
    Private msLogFile As String = ""
    Private mProgress As Form

    Public Property TimeOutAccept As Integer = 10
    Public Property SoftwareNaam As String = ""
    Public Property Icon As Icon
    Public Property ConversionType As DataConversionType
    Public Property ShowMessage As Boolean

    ''' <summary>
    ''' The activation code is compared with this library's own code; ResultActivation tells
    ''' whether it matched. ConfigFolder ends with a path separator.
    ''' </summary>
    Public Sub New(ByVal ActivationCode As String, ByRef ResultActivation As Boolean, ByVal ConfigFolder As String, Optional ByVal ProjectType As TypeOfASBProject = TypeOfASBProject.Inventarisatie)
        MyBase.New()
        mbActivated = False
        ResultActivation = False
        If ActivationCode = ActivationCodeApex Then
            mbActivated = True
            ResultActivation = True
        End If
        msDirConfig = If(ConfigFolder, "")
        mProjectType = ProjectType
    End Sub

    ''' <summary>Only a path that can be opened for appending is kept; "" turns logging off.</summary>
    Public WriteOnly Property LogFile As String
        Set(ByVal value As String)
            msLogFile = ""
            If String.IsNullOrEmpty(value) Then Exit Property
            Try
                File.AppendAllText(value, Now.ToString & ";Log Started" & vbCrLf)
                msLogFile = value
            Catch ex As Exception
            End Try
        End Set
    End Property

    Private Sub ToLog(ByVal Text As String)
        If msLogFile = "" Then Exit Sub
        Try
            File.AppendAllText(msLogFile, Now.ToString & ";APEX " & Text & vbCrLf)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Melding(ByVal Text As String)
        ToLog(Text)
        If ShowMessage Then MsgBox(Text, MsgBoxStyle.Information, SoftwareNaam)
    End Sub

    Private Sub ProgressShow(ByVal Voortgang As VoortGangStruct, ByVal Text As String)
        If Not Voortgang.Visible Then Exit Sub
        If IsNothing(mProgress) Then
            mProgress = New Form With {.Text = SoftwareNaam, .Width = 420, .Height = 100, .StartPosition = FormStartPosition.CenterScreen, .FormBorderStyle = FormBorderStyle.FixedToolWindow, .ControlBox = False}
            If Not IsNothing(Icon) Then mProgress.Icon = Icon
            mProgress.Controls.Add(New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
            mProgress.Show()
        End If
        mProgress.Controls(0).Text = Text
        mProgress.Refresh()
    End Sub

    Private Sub ProgressClose()
        If IsNothing(mProgress) Then Exit Sub
        mProgress.Close()
        mProgress.Dispose()
        mProgress = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ProgressClose()
    End Sub

    ''' <summary>The extension of a project file of the given type: ASB, or ECB for a final check.</summary>
    Private Shared Function ProjectExtension(ByVal ProjectType As String) As String
        If ProjectType = TypeOfASBProject.Eindcontrole.ToString Then Return "ECB"
        Return "ASB"
    End Function

    ''' <summary>The last APEX_*.XSD of a folder in name order, or "".</summary>
    Friend Shared Function LatestXsd(ByVal Folder As String) As String
        If Not Directory.Exists(Folder) Then Return ""
        Dim lsFiles As List(Of String) = Directory.GetFiles(Folder).Where(Function(f) Path.GetFileName(f).ToUpper.StartsWith("APEX_") AndAlso f.ToUpper.EndsWith(".XSD")).ToList
        lsFiles.Sort(StringComparer.OrdinalIgnoreCase)
        If lsFiles.Count = 0 Then Return ""
        Return lsFiles(lsFiles.Count - 1)
    End Function

    ''' <summary>
    ''' The XSD errors of an XML file, one a line; "" when it is valid or no XSD is given.
    ''' </summary>
    Friend Shared Function ValidateXml(ByVal XmlFile As String, ByVal XsdFile As String) As String
        If String.IsNullOrEmpty(XsdFile) OrElse Not File.Exists(XsdFile) Then Return ""
        Dim lsErrors As String = ""
        Dim lSettings As New XmlReaderSettings With {.ValidationType = ValidationType.Schema}
        lSettings.Schemas.Add(Nothing, XsdFile)
        AddHandler lSettings.ValidationEventHandler, Sub(sender, e) lsErrors &= e.Message & vbCrLf
        Using lReader As XmlReader = XmlReader.Create(XmlFile, lSettings)
            While lReader.Read()
            End While
        End Using
        Return lsErrors
    End Function

End Class

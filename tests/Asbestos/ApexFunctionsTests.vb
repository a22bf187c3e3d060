Imports System.IO
Imports RALVORIA.APEX
Imports Xunit

Namespace Asbestos

    ''' <summary>
    ''' Each test exports the project file in its scratch folder and checks what the library builds
    ''' from it or reads back.
    ''' </summary>
    Public Class ApexFunctionsTests
        Implements IDisposable

        Private ReadOnly msTemp As String = Path.Combine(Path.GetTempPath, "apex_" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar
        ''' <summary>
        ''' Creating the project folder also creates the scratch folder above it.
        ''' </summary>
        Private ReadOnly msProject As String = msTemp & "P7" & Path.DirectorySeparatorChar
        Private ReadOnly msXsd As String = msTemp & "APEX_2.0.XSD"

        ' A project file: its header, a source (2-record) and a drawing (54-record).
        Private ReadOnly msLines() As String = {
            "P7|1|A|Kerkstraat 12|1234 AB|Utrecht|J. Jansen|",
            "2|Bron 1|Golfplaten|Dak||||30 m2||||||Bevestigd||Asbestcement golfplaten|Serpentijn|||||||Bij de goot|",
            "54|Plattegrond|P7_plan.png|||2025010112000000|||"}

        ''' <summary>
        ''' Passed as the export's status argument; its StatusCode appears in the generated XML.
        ''' </summary>
        Private Class StatusInfo
            Public Status As String = "Gereed"
            Public StatusCode As String = "S10"
        End Class

        Public Sub New()
            Directory.CreateDirectory(msProject)
            ' The schema is copied from the sample configuration so every conversion validates
            ' against the same XSD.
            File.Copy(AsbestosFunctionsTests.SampleConfig("APEX_2.0.XSD"), msXsd)
            ' The project file is written with Encoding.Default, the same encoding used when
            ' results are read back for comparison.
            File.WriteAllLines(msProject & "P7.ASB", msLines, System.Text.Encoding.Default)
            ' An empty image file is enough for the 54-record's document to be found and listed.
            File.WriteAllText(msProject & "P7_plan.png", "")
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Directory.Delete(msTemp, True)
        End Sub

        ' Only the tests pass the library's activation code.
        Private Function Activated() As RALVORIA_ApeX_Functions
            Dim lbOK As Boolean
            Dim lApex As New RALVORIA_ApeX_Functions("RALVORIA-APEX-3H6V-P8D2-L5C1", lbOK, msTemp, RALVORIA_ApeX_Functions.TypeOfASBProject.Inventarisatie)
            Assert.True(lbOK)
            Return lApex
        End Function

        Private Function Export(ByVal ApexFile As String) As RALVORIA_ApeX_Functions.CreateApexXMLFromDataFile_Result
            Dim liNr As Integer
            Dim lsDocuments() As String = Nothing
            ' Converts the project file into ApexFile in standalone mode; the counts and document
            ' list are discarded.
            Return Activated().CreateApexXMLFromASBorECBFileV20(msProject & "P7.ASB", ApexFile, msXsd, msProject, RALVORIA_ApeX_Functions.CreateApexXMLFromAPRFile_ModeCreate.standalone, New StatusInfo, liNr, lsDocuments)
        End Function

        <Fact>
        Public Sub AProjectIsExportedAndImportedBack()
            Dim liNr As Integer
            Dim lsDocuments() As String = Nothing
            Dim lApex As RALVORIA_ApeX_Functions = Activated()
            Dim lResult = lApex.CreateApexXMLFromASBorECBFileV20(msProject & "P7.ASB", msProject & "P7_APEX.xml", msXsd, msProject, RALVORIA_ApeX_Functions.CreateApexXMLFromAPRFile_ModeCreate.standalone, New StatusInfo, liNr, lsDocuments)
            Assert.Equal(RALVORIA_ApeX_Functions.CreateApexXMLFromDataFile_ResultCode.FileCreated, lResult.Code)
            ' One document is listed, taken from the single 54-record, and the list starts at
            ' index 1.
            Assert.Equal(1, liNr)
            Assert.Equal(msProject & "P7_plan.png", lsDocuments(1))
            ' The StatusCode of the status object is written into the XML as an attribute.
            Assert.Contains("StatusCode=""S10""", File.ReadAllText(msProject & "P7_APEX.xml"))

            Dim lsBack As String = msTemp & "terug" & Path.DirectorySeparatorChar
            Directory.CreateDirectory(lsBack)
            ' The import writes into a separate folder so the original P7.ASB is not overwritten
            ' before the comparison.
            Dim lImport = lApex.CreateASBFileFromApexXml(msProject & "P7_APEX.xml", "ASB", lsBack, msXsd, New RALVORIA_ApeX_Functions.VoortGangStruct)
            Assert.Equal(RALVORIA_ApeX_Functions.CreateASBFileFromApexXml_ResultCode.Result_Succes, lImport.Code)
            ' Exporting and importing again gives the original lines exactly, in order.
            Assert.Equal(msLines, File.ReadAllLines(lsBack & "P7.ASB", System.Text.Encoding.Default))
        End Sub

        <Fact>
        Public Sub EmptyOrInvalidDataIsRefused()
            File.WriteAllText(msProject & "Leeg.ASB", "")
            Dim liNr As Integer
            Dim lsDocuments() As String = Nothing
            Dim lApex As RALVORIA_ApeX_Functions = Activated()
            ' An empty project file is refused and no XML file is left behind.
            Dim lResult = lApex.CreateApexXMLFromASBorECBFile(msProject & "Leeg.ASB", msProject & "Leeg_APEX.xml", msXsd, msProject, RALVORIA_ApeX_Functions.CreateApexXMLFromAPRFile_ModeCreate.standalone)
            Assert.Equal(RALVORIA_ApeX_Functions.CreateApexXMLFromDataFile_ResultCode.NoDataOrDataIncorrect, lResult.Code)
            Assert.False(File.Exists(msProject & "Leeg_APEX.xml"))

            ' A single record with one field does not satisfy the schema.
            File.WriteAllText(msTemp & "Fout_APEX.xml", "<ApexProject Version=""2.0"" ProjectCode=""Fout""><Record><F>1</F></Record></ApexProject>")
            Dim lImport = lApex.CreateASBFileFromApexXml(msTemp & "Fout_APEX.xml", "ASB", msTemp, msXsd, New RALVORIA_ApeX_Functions.VoortGangStruct)
            Assert.Equal(RALVORIA_ApeX_Functions.CreateASBFileFromApexXml_ResultCode.Result_NotValid, lImport.Code)
            ' The ASB file would be named after the ProjectCode attribute; nothing is written when
            ' validation fails.
            Assert.False(File.Exists(msTemp & "Fout.ASB"))
        End Sub

        <Fact>
        Public Sub ImportedOrdersBecomeProjects()
            Dim lsImport As String = msTemp & "import" & Path.DirectorySeparatorChar
            Dim lsProjects As String = msTemp & "projecten" & Path.DirectorySeparatorChar
            Directory.CreateDirectory(lsImport)
            Directory.CreateDirectory(lsProjects)
            Assert.Equal(RALVORIA_ApeX_Functions.CreateApexXMLFromDataFile_ResultCode.FileCreated, Export(lsImport & "P7_APEX.xml").Code)
            ' An XML file cut off after its opening tag cannot be read as a finished order.
            File.WriteAllText(lsImport & "P8_APEX.xml", "<ApexProject")
            Dim lsNew() As String = Nothing
            Dim lsInProgress() As String = Nothing

            Dim lResult = Activated().GetInspectionOrders("ASBESTINVENTARISATIONIMPORT", "", "", -1, msTemp, lsProjects, lsImport, lsNew, lsInProgress)
            Assert.Equal(0, lResult.Code)
            ' Both lists keep an empty slot 0; P7 counts as new and the incomplete P8 as in
            ' progress.
            Assert.Equal({"", "P7"}, lsNew)
            Assert.Equal({"", "P8"}, lsInProgress)
            ' The new order is unpacked into its own project folder with the original lines.
            Assert.Equal(msLines, File.ReadAllLines(lsProjects & "P7\P7.ASB", System.Text.Encoding.Default))
            ' A converted import file is removed from the import folder.
            Assert.False(File.Exists(lsImport & "P7_APEX.xml"))
        End Sub

        <Fact>
        Public Sub EarlierInvestigationRecordsAreRead()
            Assert.Equal(RALVORIA_ApeX_Functions.CreateApexXMLFromDataFile_ResultCode.FileCreated, Export(msTemp & "P7_APEX.xml").Code)
            Dim lVoortgang As New RALVORIA_ApeX_Functions.VoortGangStruct
            Dim lsItem As String = ""
            Dim liNr62 As Integer
            Dim ls62() As String = Nothing

            Dim lResult = Activated().GetEerderOnderzoekRecords(msTemp & "P7_APEX.xml", lVoortgang, lsItem, liNr62, ls62)
            Assert.Equal(RALVORIA_ApeX_Functions.CreateASBFileFromApexXml_ResultCode.Result_Succes, lResult.Code)
            Dim lsItemFields() As String = lsItem.Split("|"c)
            ' The item line starts with "29" followed by the seventh header field.
            Assert.Equal({"29", "J. Jansen"}, lsItemFields.Take(2).ToArray)
            Assert.Equal("P7", lsItemFields(5))
            ' Field 8 joins the header's project code, street and city with spaces.
            Assert.Equal("P7 Kerkstraat 12 Utrecht", lsItemFields(8))
            Assert.Equal(1, liNr62)
            Dim ls62Fields() As String = ls62(1).Split("|"c)
            ' The 62-record joins the 2-record's second and third fields with a space, keeps its
            ' location, appends "##" to the material description, copies the amount, remark and
            ' fixing, and repeats item field 11.
            Assert.Equal({"62", "Bron 1 Golfplaten", "Dak", "Asbestcement golfplaten##", "", "30 m2", "Bij de goot", lsItemFields(11), "Bevestigd"}, ls62Fields.Take(9).ToArray)
        End Sub

        <Fact>
        Public Sub WithoutTheActivationCodeNothingIsConverted()
            Dim lbOK As Boolean = True
            ' The record type is optional here; with this key the flag is cleared.
            Dim lApex As New RALVORIA_ApeX_Functions("APEX_LICENSE_KEY_PLACEHOLDER", lbOK, msTemp)
            Assert.False(lbOK)
            ' The import is refused with Result_Failed before the input file or the empty schema
            ' path is read.
            Assert.Equal(RALVORIA_ApeX_Functions.CreateASBFileFromApexXml_ResultCode.Result_Failed, lApex.CreateASBFileFromApexXml(msProject & "P7.ASB", "ASB", msTemp, "", New RALVORIA_ApeX_Functions.VoortGangStruct).Code)
        End Sub

    End Class

End Namespace

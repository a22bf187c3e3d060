Imports System.IO
Imports IxdeRa
Imports Xunit

Namespace Lab

    ''' <summary>
    ''' The ALXML results file that the lab links write through AnalyseResultaten.
    ''' </summary>
    Public Class AnalyseResultatenTests
        Implements IDisposable

        ''' <summary>
        ''' xUnit builds a new instance for each test, so each test gets its own folder. Dispose
        ''' deletes that folder with everything in it.
        ''' </summary>
        Private ReadOnly msTemp As String = Path.Combine(Path.GetTempPath, "alxml" & Guid.NewGuid.ToString("N")) & "/"

        Public Sub New()
            Directory.CreateDirectory(msTemp)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Directory.Delete(msTemp, True)
        End Sub

        ''' <summary>
        ''' The arrays are used from index 1, and slot 0 is left empty. Two monsters and one result
        ''' are passed as counts. The result links to monster 2 through IndexKoppelAnalysemonsters,
        ''' and each monster links to project 1.
        ''' </summary>
        Private Shared Function Schrijf(ByVal lsActivatie As String, ByVal lsXml As String, ByVal lsXsd As String) As String
            Dim loPro As New AnalyseResultaten.DefAnalyseprojecten With {.ProjectCode = "P1", .Certificaatnummer = "C-17", .Status = "okay"}
            Dim loMon(2) As AnalyseResultaten.DefAnalysemonsters
            loMon(1) = New AnalyseResultaten.DefAnalysemonsters With {.AnlMons = "M1", .AnalyseDatum = New Date(2024, 3, 5), .IndexKoppelAnalyseprojecten = 1}
            loMon(2) = New AnalyseResultaten.DefAnalysemonsters With {.AnlMons = "M2", .AnalyseDatum = New Date(2024, 3, 6), .IndexKoppelAnalyseprojecten = 1}
            Dim loRes(1) As AnalyseResultaten.DefAnalyseResultaten
            loRes(1) = New AnalyseResultaten.DefAnalyseResultaten With {.IndexKoppelAnalysemonsters = 2, .AnalyseNaam = "Chrysotiel", .Meetwaarde = "2-5%", .Componentcode = "101"}
            Dim loWriter As New AnalyseResultaten
            loWriter.Activation = lsActivatie
            ' The writer's status string is returned unchanged, so callers compare it with "okay"
            ' or with an error text.
            Return loWriter.SchrijfXMLAnalyseresultaten(loPro, 2, loMon, 1, loRes, lsXml, lsXsd)
        End Function

        <Fact>
        Public Sub ResultsFileIsWrittenValidAgainstItsSchema()
            Dim lsXsd As String = Asbestos.AsbestosFunctionsTests.SampleConfig("AnalyseResultaten.xsd")
            ' This activation code is accepted, and the file validates against the sample schema.
            Assert.Equal("okay", Schrijf("IXDERA-ANALYSERESULTATEN-7M3Q-R9T2", msTemp & "P1.xml", lsXsd))

            Dim loXml As XElement = XElement.Load(msTemp & "P1.xml")
            Assert.Equal("C-17", loXml.Element("Analyseproject").Element("Certificaatnummer").Value)
            Assert.Equal({"M1", "M2"}, loXml.Elements("Analysemonster").Select(Function(e) e.Element("AnlMons").Value).ToArray)
            ' Each monster's Index is its array position, so M2, the second element, carries "2".
            Assert.Equal("2", loXml.Elements("Analysemonster")(1).Element("Index").Value)
            Dim loRes As XElement = loXml.Element("Analyseresultaat")
            ' The single result gets Index 1, and its link points at monster 2, as it was set when
            ' built.
            Assert.Equal({"1", "2", "Chrysotiel", "2-5%", "101"}, {loRes.Element("Index").Value, loRes.Element("IndexKoppelAnalysemonsters").Value, loRes.Element("AnalyseNaam").Value, loRes.Element("Meetwaarde").Value, loRes.Element("Componentcode").Value})
        End Sub

        <Fact>
        Public Sub ResultsFileNeedsActivationAndAMatchingSchema()
            Dim lsXsd As String = Asbestos.AsbestosFunctionsTests.SampleConfig("AnalyseResultaten.xsd")
            ' This code is not accepted, so the writer stops with "Activatie ontbreekt" and writes
            ' no file.
            Assert.Equal("Activatie ontbreekt", Schrijf("<LABORATORIUMCOMMUNICATIE_ACTIVATION_KEY>", msTemp & "P1.xml", lsXsd))
            Assert.False(File.Exists(msTemp & "P1.xml"))

            ' A lab schema whose component codes have four digits finds the file invalid.
            File.WriteAllText(msTemp & "strict.xsd", File.ReadAllText(lsXsd).Replace("<xs:element name=""Componentcode"" type=""xs:string"" minOccurs=""0"" />",
                "<xs:element name=""Componentcode"" minOccurs=""0""><xs:simpleType><xs:restriction base=""xs:string""><xs:pattern value=""[0-9]{4}"" /></xs:restriction></xs:simpleType></xs:element>"))
            ' The restriction requires exactly four digits. Componentcode "101" has three, so
            ' validation fails and the error text comes back instead of "okay".
            Assert.StartsWith("Het resultatenbestand voldoet niet aan", Schrijf("IXDERA-ANALYSERESULTATEN-7M3Q-R9T2", msTemp & "P1.xml", msTemp & "strict.xsd"))
        End Sub

    End Class

End Namespace

Imports System.IO
Imports IxdeRa
Imports Xunit

Namespace Lab

    ''' <summary>
    ''' Validation of the labs in LaboConfig.xml: each lab's offer file is fetched from its server,
    ''' checked against the offer schema, and the samples are built from the inventory fields.
    ''' </summary>
    Public Class ValidatieTests
        Inherits LabTestBase

        ''' <summary>
        ''' Field initializers run after the base constructor, so msTemp already exists when Folder
        ''' makes these subfolders; all are deleted with msTemp when the base class is disposed.
        ''' </summary>
        Private ReadOnly msConfig As String = Folder("config")
        Private ReadOnly msCentral As String = Folder("central")
        Private ReadOnly msOffer As String = Folder("offer")
        Private ReadOnly msComm As String = Folder("comm")

        ''' <summary>
        ''' Writes LaboConfig.xml in msConfig through the ini-file class: a contact section, the
        ''' complete offer file in msOffer, and two labs. Lab 1 fetches its offer,
        ''' AanbodBestandLab.xml, over FTP from this test's own Aanbod/msId folder, logging in with
        ''' the given password. Lab 2 only has a name and a GecontroleerdOp key. An empty contact or
        ''' password lets the bad-config test provoke each refusal. The returned ini lets a test
        ''' read back what validation wrote into it.
        ''' </summary>
        Private Function LaboConfig(ByVal lsContact As String, ByVal lsPassword As String) As RALVORIA.General.iniFile
            Dim loIni As New RALVORIA.General.iniFile(msConfig & "LaboConfig.xml")
            loIni.WriteString("Contact", "NaamCollega", lsContact)
            loIni.WriteString("Contact", "EmailadresCollega", "jansen@example.nl")
            loIni.WriteString("Workflow", "CompleteLaboratoriumAanbodFile", msOffer & "Aanbod.xml")
            loIni.WriteString("Workflow1", "LaboratoriumNaam", "Lab")
            loIni.WriteString("Workflow1", "DirLaboratoriumCommunication", msComm)
            loIni.WriteString("Workflow1", "CommunicatieViaFTP", "J")
            loIni.WriteString("Workflow1", "FTPServer", FtpRoot & "Aanbod/" & msId & "/")
            loIni.WriteString("Workflow1", "FTPUser", LabUser)
            loIni.WriteString("Workflow1", "FTPPassword", lsPassword)
            loIni.WriteString("Workflow1", "CompleteLaboratoriumAanbodFile", "AanbodBestandLab.xml")
            loIni.WriteString("Workflow2", "LaboratoriumNaam", "Detectlab")
            loIni.WriteString("Workflow2", "GecontroleerdOp", "detect")
            Return loIni
        End Function

        ''' <summary>
        ''' Counts the labs and their detect data first, asserting both workflow sections are found,
        ''' then runs the real validation with those results. It returns that validation's message,
        ''' "OK" or the reason for refusal; the samples, their count and the contact come back
        ''' through the ByRef arguments. Index 0 of every array passed in is an empty slot, so the
        ''' arrays are read from 1.
        ''' </summary>
        Private Function Valideer(ByVal loValidatie As Validatie, ByRef lsMonsters() As String, ByRef liNrMonsters As Integer, ByRef lsContact As String) As String
            Dim lsFile As String = "", lsFunctie As String = "", lsEmail As String = "", lsTelefoon As String = ""
            Dim liNrDetect As Integer, liDetect() As Integer = Nothing, lsLabs() As String = Nothing, liIndex As Integer
            ' Range(1, 37) gives "v1,v2,...,v37". The replace then turns only the tenth field into
            ' "ASB;CHR", so that one inventory field holds two parameters.
            Dim lsFields As String = String.Join(",", Enumerable.Range(1, 37).Select(Function(i) "v" & i))
            Dim lsFlds() As String = {"", lsFields.Replace("v10,", "ASB;CHR,")}
            ' The detect outputs filled here (liNrDetect, liDetect) are passed straight into the
            ' validation call below.
            Assert.Equal(2, loValidatie.BepaalAantalLabsEnDetect(msConfig, msCentral, lsFile, liNrDetect, liDetect, lsLabs, "GEEN"))
            Return loValidatie.Valideer(msConfig, msCentral, lsFile, "TelneVio", lsMonsters, liNrMonsters, 0, Nothing, 1, {"", "MonsterID"}, lsFlds,
                                        lsContact, lsFunctie, lsEmail, lsTelefoon, liIndex, liNrDetect, liDetect, -1, msComm)
        End Function

        <Fact>
        Public Sub GoodLaboConfigFetchesAndValidatesTheOfferAndBuildsTheSamples()
            ' A DataSet-style schema: an Export root holding any number of Monster elements, each
            ' with an optional Code. The offer fetched below matches it, and validation stores
            ' this schema's path in Workflow1.
            File.WriteAllText(msOffer & "Aanbod.xsd",
                "<xs:schema id=""Export"" xmlns:xs=""http://www.w3.org/2001/XMLSchema"" xmlns:msdata=""urn:schemas-microsoft-com:xml-msdata"">" &
                "<xs:element name=""Export"" msdata:IsDataSet=""true""><xs:complexType><xs:choice minOccurs=""0"" maxOccurs=""unbounded"">" &
                "<xs:element name=""Monster""><xs:complexType><xs:sequence><xs:element name=""Code"" type=""xs:string"" minOccurs=""0"" />" &
                "</xs:sequence></xs:complexType></xs:element></xs:choice><xs:attribute name=""name"" type=""xs:string"" /></xs:complexType></xs:element></xs:schema>")
            ' The local complete offer file is an empty Export; validation records its path as
            ' ValidatieXMLFile.
            File.WriteAllText(msOffer & "Aanbod.xml", "<Export name=""Aanbod"" />")
            ' Lab 1's own offer goes into the folder its FTPServer key points at. PutOnServer
            ' hands it to the lab user, so the FTP login can read it.
            PutOnServer("Aanbod/" & msId & "/AanbodBestandLab.xml", "<Export name=""Aanbod"">" & vbCrLf & "<Monster><Code>M1</Code></Monster>" & vbCrLf & "</Export>", Date.UtcNow)
            Dim loIni As RALVORIA.General.iniFile = LaboConfig("Jansen", LabPassword)
            Dim loValidatie As New Validatie With {.FibrecountMode = "nobatch"}
            Dim lsMonsters() As String = Nothing, liNrMonsters As Integer, lsContact As String = ""

            Assert.Equal("OK", Valideer(loValidatie, lsMonsters, liNrMonsters, lsContact))

            Assert.Equal("Jansen", lsContact)
            ' The offer fetched from the server is copied into the central folder under its server
            ' name.
            Assert.True(File.Exists(msCentral & "AanbodBestandLab.xml"))
            ' The path is built with a backslash before the file name. For example, msOffer
            ' ".../offer/" is trimmed to ".../offer" and becomes ".../offer\Aanbod.xsd".
            Assert.Equal(msOffer.TrimEnd("/"c) & "\Aanbod.xsd", loIni.GetString("Workflow1", "ValidatieSchemaFile", ""))
            Assert.Equal(msOffer & "Aanbod.xml", loIni.GetString("Workflow1", "ValidatieXMLFile", ""))
            ' One sample for each parameter of the inventory record; the detect lab is left out.
            Assert.Equal(2, liNrMonsters)
            ' Each sample is one "key=value;" string. Sample 1 takes ASB, the first parameter of
            ' the split field, with order number 1.
            Assert.StartsWith("MonsterID=v37;MonsterIDSoort=v20;ParameterNaam=ASB;MonsterVolgordeNummer=1;", lsMonsters(1))
            Assert.Contains(";ParameterNaam=CHR;MonsterVolgordeNummer=2;", lsMonsters(2))
            ' The second sample ends with its order number during validation, 2.
            Assert.EndsWith(";MonsterVolgordeNummerTijdensValidatie=2;", lsMonsters(2))
            ' The base class timer closes every message box and collects its text, so an empty
            ' list means none was shown.
            Assert.Empty(Meldingen)
        End Sub

        <Fact>
        Public Sub BadLaboConfigIsRefusedWithItsReason()
            Dim loValidatie As New Validatie With {.FibrecountMode = "nobatch"}
            Dim lsMonsters() As String = Nothing, liNrMonsters As Integer, lsContact As String = ""

            ' Each call rewrites LaboConfig.xml before validating. An empty contact is refused
            ' with its own message.
            LaboConfig("", LabPassword)
            Assert.Equal("Er is geen contactpersoon opgegeven in het laboratorium configuratiebestand.", Valideer(loValidatie, lsMonsters, liNrMonsters, lsContact))

            ' Without Aanbod.xsd in the offer folder, the refusal is that the offer file is not
            ' found.
            LaboConfig("Jansen", "")
            Assert.Equal("Laboratoriumaanbodbestand niet gevonden", Valideer(loValidatie, lsMonsters, liNrMonsters, lsContact))
            ' Once a schema file exists, even an empty one, validation gets as far as lab 1's FTP
            ' settings and refuses the empty password.
            File.WriteAllText(msOffer & "Aanbod.xsd", "")
            Assert.Equal("FTPServer, FTPUser of FTPPassword bestand ontbreken nog bij FTP notatie lijst in Lab.", Valideer(loValidatie, lsMonsters, liNrMonsters, lsContact))
            ' After these refusals the sample count is still 0.
            Assert.Equal(0, liNrMonsters)
        End Sub

    End Class

End Namespace

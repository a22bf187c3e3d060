Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports RALVORIA.General
Imports Xunit

' The library keeps its log file and separators in one shared state, so its tests must not run
' side by side.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Namespace General

    ''' <summary>
    ''' Every test activates its own instance; the nl-NL culture set per instance is what the date
    ''' and separator results depend on.
    ''' </summary>
    Public Class GeneralFunctionsTests
        Implements IDisposable

        ''' <summary>
        ''' No trailing separator here, unlike the email tests; paths are built with Path.Combine.
        ''' </summary>
        Private ReadOnly msTemp As String = Path.Combine(Path.GetTempPath, "general_" & Guid.NewGuid.ToString("N"))
        ''' <summary>
        ''' Field initializers run before the constructor body, so this holds the thread's culture
        ''' from before nl-NL is set, and Dispose restores it.
        ''' </summary>
        Private ReadOnly mCulture As CultureInfo = Thread.CurrentThread.CurrentCulture

        Public Sub New()
            Directory.CreateDirectory(msTemp)
            ' nl-NL has "," as decimal separator and a dd-MM-yyyy short date, which the expected
            ' strings below are written for.
            Thread.CurrentThread.CurrentCulture = New CultureInfo("nl-NL")
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Thread.CurrentThread.CurrentCulture = mCulture
            ' Recursive delete removes the files and subfolders that the tests create.
            Directory.Delete(msTemp, True)
        End Sub

        ' Only the tests pass the library's activation code.
        Private Shared Function Activated() As RALVORIA_General_Functions
            Dim lbOK As Boolean
            ' The constructor reports activation through lbOK, and the assert stops the test at
            ' once if it is refused.
            Dim lFunctions As New RALVORIA_General_Functions("ACTIVATION-CODE-PLACEHOLDER", lbOK)
            Assert.True(lbOK)
            Return lFunctions
        End Function

        <Fact>
        Public Sub InstancesOfTheLibrariesAreRefusedAndLeaveTheProgramsActivated()
            ' Activated before the other libraries' instances are made, so the last line can show
            ' that it still works after them.
            Dim lFunctions = Activated()
            Dim lbOK As Boolean
            ' The applications library (004) and MelleRia (007) make their own, with their own codes.
            Dim lApplications As New RALVORIA.Applications.RALVORIA_Applications_Functions("LogicNPSFGV4d5ft6yu78io05454dfghrad", lbOK, msTemp)
            Dim lAlgemeen As New MelleRia.Algemeen With {.Activation = "Mimer"}
            Dim lsTexts() As String = {"", "Tekst"}
            ' A shared instance that the library refuses: GetField returns "", and
            ' CheckCommandline and ReadWriteTranslationTable report NOTACTIVATED instead of doing
            ' their work.
            Dim lRefused As RALVORIA_General_Functions = Activation.AppState.DataFieldReader
            Assert.Equal("", lRefused.GetField("a|b", 1))
            ' This instance returns the path unchanged, spaces included, while an activated one
            ' trims it and adds a separator (see ProperPathTrimsAndAddsSeparator).
            Assert.Equal(" map ", lAlgemeen.gsRALVORIAGeneral.ProperPath(" map "))
            Assert.Equal(RALVORIA_General_Functions.CheckCommandline_ResultCode.NOTACTIVATED, lRefused.CheckCommandline("x", "Test"))
            Assert.Equal(RALVORIA_General_Functions.ReadWriteTranslationTable_ResultCode.NOTACTIVATED, lRefused.ReadWriteTranslationTable(msTemp, "t.txt", lsTexts).Result)
            Assert.Equal("b", lFunctions.GetField("a|b", 2))
        End Sub

        <Fact>
        Public Sub RecordFieldsAreReadAndSet()
            Dim lFunctions = Activated()
            ' Fields are 1-based and separated by "|", and GetField trims them, so " 0417 " reads
            ' as "0417". The index may be given as a number or a string, and a field past the end
            ' gives "".
            Dim lsRecord As String = "Piet de Vries| 0417 |piet@asbestlab.nl|0|"
            Assert.Equal("Piet de Vries", lFunctions.GetField(lsRecord, 1))
            Assert.Equal("0417", lFunctions.GetField(lsRecord, "2"))
            Assert.Equal("piet@asbestlab.nl", lFunctions.GetField(lsRecord, 3))
            Assert.Equal("", lFunctions.GetField(lsRecord, 9))
            ' SetField changes lsRecord in place and drops the spaces that field 2 had.
            lFunctions.SetField(lsRecord, 2, "0418")
            Assert.Equal("Piet de Vries|0418|piet@asbestlab.nl|0|", lsRecord)
            ' A "|" in the value would split the field; a field past the end grows the record.
            lFunctions.SetField(lsRecord, 6, "Oss|5042")
            ' Field 6 is placed after an empty field 5, and the "|" in the value is removed, so
            ' "Oss|5042" becomes "Oss5042".
            Assert.Equal("Piet de Vries|0418|piet@asbestlab.nl|0||Oss5042|", lsRecord)
        End Sub

        <Fact>
        Public Sub ProperPathTrimsAndAddsSeparator()
            Dim lFunctions = Activated()
            ' Surrounding spaces are trimmed and a backslash is added only when missing, even on a
            ' platform whose separator is "/". Nothing gives "".
            Assert.Equal("C:\Projecten\", lFunctions.ProperPath("  C:\Projecten "))
            Assert.Equal("C:\Projecten\", lFunctions.ProperPath("C:\Projecten\"))
            Assert.Equal("", lFunctions.ProperPath(Nothing))
        End Sub

        <Fact>
        Public Sub SetTextReplacesMarkersAndShowsNumbersWhenAsked()
            Dim lFunctions = Activated()
            ' [CRLF] becomes Environment.NewLine and [SPACE] a space; with "1" the number 12 is
            ' returned instead of the text; " [Empty] " gives "" despite its spaces.
            Assert.Equal("Postcode 5188 AB Oss" & Environment.NewLine & "Kerk straat", lFunctions.SetText(12, "Postcode 5188 AB Oss[CRLF]Kerk[SPACE]straat", "0"))
            Assert.Equal("12", lFunctions.SetText(12, "Postcode 5188 AB Oss", "1"))
            Assert.Equal("", lFunctions.SetText(12, " [Empty] ", "0"))
        End Sub

        <Fact>
        Public Sub ValidateDateAndGetDateFormat()
            Dim lFunctions = Activated()
            ' A valid date comes back in the culture's order, or in the format given; month 13
            ' gives resource text 9064 instead of throwing.
            Assert.Equal("31-12-2023", lFunctions.ValidateDate("31-12-2023"))
            Assert.Equal("2023-12-31", lFunctions.ValidateDate("31-12-2023", "yyyy-MM-dd"))
            Assert.Equal(StringResources.GetString(9064), lFunctions.ValidateDate("31-13-2023"))
            Assert.Equal(CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern, lFunctions.GetDateFormat())
        End Sub

        <Fact>
        Public Sub CheckAndChangeDecimalSeparatorSwapsLastOnly()
            Dim lFunctions = Activated()
            ' Only the last "." becomes "," (the nl-NL decimal separator), and the earlier one
            ' stays as a thousands mark; a number without a separator is unchanged.
            Assert.Equal("1.234,5", lFunctions.CheckAndChangeDecimalSeparator("1.234.5"))
            Assert.Equal("12", lFunctions.CheckAndChangeDecimalSeparator("12"))
        End Sub

        <Fact>
        Public Sub ArchiveDateIsYearMonthDay()
            ' Compared with the current date in yyyyMMdd form, e.g. 31-12-2023 gives "20231231".
            Assert.Equal(Now.ToString("yyyyMMdd"), Activated().ArchiveDate())
        End Sub

        <Fact>
        Public Sub CheckCommandlineStripsOptions()
            Dim lsCommandline As String = "-NR -VB Project 12"
            Dim lsNumbers As String = ""
            Dim lbPrepare As Boolean
            ' Both leading options are removed from lsCommandline (ByRef), leaving "Project 12".
            ' Through the ByRef arguments they also set lsNumbers to "1" and lbPrepare to True.
            Assert.Equal(RALVORIA_General_Functions.CheckCommandline_ResultCode.OK, Activated().CheckCommandline(lsCommandline, "Test", lsNumbers, lbPrepare))
            Assert.Equal("Project 12", lsCommandline)
            Assert.Equal("1", lsNumbers)
            Assert.True(lbPrepare)
        End Sub

        <Fact>
        Public Sub TranslationTableIsReadAndRewritten()
            ' A real folder, given without its separator.
            Dim lsFolder As String = Path.Combine(msTemp, "vertaal")
            Dim lsFile As String = Path.Combine(lsFolder, "vertaling.txt")
            Dim lsTexts() As String = {"", "Opslaan", "Sluiten"}
            Directory.CreateDirectory(lsFolder)
            ' The line starting with "'" is skipped. In "0002=Afsluiten = stoppen" only the first
            ' "=" splits, so entry 2 becomes "Afsluiten = stoppen" and overwrites "Sluiten".
            File.WriteAllText(lsFile, "'commentaar" & Environment.NewLine & "0002=Afsluiten = stoppen" & Environment.NewLine)
            Assert.Equal(RALVORIA_General_Functions.ReadWriteTranslationTable_ResultCode.OK, Activated().ReadWriteTranslationTable(lsFolder, "vertaling.txt", lsTexts).Result)
            Assert.Equal({"", "Opslaan", "Afsluiten = stoppen"}, lsTexts)
            ' The file is then rewritten from the array as a four-digit index and "=" per entry,
            ' so 0001 gets the in-memory "Opslaan".
            Assert.Contains("0001=Opslaan", File.ReadAllLines(lsFile))
            Assert.Contains("0002=Afsluiten = stoppen", File.ReadAllLines(lsFile))
        End Sub

        <Fact>
        Public Sub EncryptedTextDecryptsBack()
            Dim lFunctions = Activated()
            ' With the same key the text decrypts back; input that is not Base64 gives resource
            ' text 9110 rather than an exception.
            Dim lsEncrypted As String = lFunctions.EncryptText("Monster 7: chrysotiel", "Sleutel")
            Assert.NotEqual("Monster 7: chrysotiel", lsEncrypted)
            Assert.Equal("Monster 7: chrysotiel", lFunctions.DecryptText(lsEncrypted, "Sleutel"))
            Assert.Equal(StringResources.GetString(9110), lFunctions.DecryptText("geen base64!", "Sleutel"))
        End Sub

        <Fact>
        Public Sub ValidateXmlToXSDReportsErrors()
            Dim lsXsd As String = Path.Combine(msTemp, "monster.xsd")
            Dim lsGood As String = Path.Combine(msTemp, "goed.xml")
            Dim lsBad As String = Path.Combine(msTemp, "fout.xml")
            File.WriteAllText(lsXsd, "<xs:schema xmlns:xs=""http://www.w3.org/2001/XMLSchema""><xs:element name=""monster""><xs:complexType><xs:sequence><xs:element name=""nummer"" type=""xs:int""/></xs:sequence></xs:complexType></xs:element></xs:schema>")
            File.WriteAllText(lsGood, "<monster><nummer>7</nummer></monster>")
            ' The schema requires an xs:int in nummer, so "zeven" breaks it, while 7 is valid.
            File.WriteAllText(lsBad, "<monster><nummer>zeven</nummer></monster>")
            Dim lFunctions = Activated()
            ' A valid file gives Nothing, not an empty array; the invalid one gives two lines, the
            ' second naming the element.
            Assert.Null(lFunctions.ValidateXmlToXSD(lsGood, lsXsd))
            Dim lsErrors() As String = lFunctions.ValidateXmlToXSD(lsBad, lsXsd)
            Assert.Equal(2, lsErrors.Length)
            Assert.Contains("nummer", lsErrors(1))
        End Sub

        <Fact>
        Public Sub FillComboBoxTakesFirstFieldFromLocalFile()
            Dim lsCentral As String = Path.Combine(msTemp, "centraal") & Path.DirectorySeparatorChar
            Dim lsLocal As String = Path.Combine(msTemp, "lokaal") & Path.DirectorySeparatorChar
            Directory.CreateDirectory(lsCentral)
            Directory.CreateDirectory(lsLocal)
            File.WriteAllText(lsCentral & "keuzes.txt", "Centraal" & vbCrLf)
            ' Both folders have the file, yet the local one is read. The combo's old item is
            ' cleared, only the first field of each line is kept, and the empty line is skipped.
            File.WriteAllText(lsLocal & "keuzes.txt", "Dakplaten|1|" & vbCrLf & vbCrLf & "Vloerzeil|2|" & vbCrLf)
            Using lCombo As New ComboBox
                lCombo.Items.Add("oud")
                Activated().FillComboBoxSelectionsFromFile(lCombo, "keuzes.txt", lsCentral, lsLocal)
                Assert.Equal(New Object() {"Dakplaten", "Vloerzeil"}, lCombo.Items.Cast(Of Object).ToArray)
            End Using
        End Sub

        <Fact>
        Public Sub CheckDirectoryAndCheckCfgMap()
            Dim lFunctions = Activated()
            Dim lsCentral As String = Path.Combine(msTemp, "centraal") & Path.DirectorySeparatorChar
            Dim lsLocal As String = Path.Combine(msTemp, "lokaal") & Path.DirectorySeparatorChar
            ' A missing folder is created, and resource 10538 is returned. A folder below an
            ' ordinary file cannot be created and gives 10400.
            Assert.Equal(StringResources.GetString(10538), lFunctions.CheckDirectory(lsLocal))
            Assert.True(Directory.Exists(lsLocal))
            File.WriteAllText(Path.Combine(msTemp, "bestand"), "")
            Assert.Equal(StringResources.GetString(10400), lFunctions.CheckDirectory(Path.Combine(msTemp, "bestand", "map")))
            ' With neither folder present the local path is returned. Once the central folder
            ' exists it wins, but a file already in the local folder wins over it.
            Assert.Equal(lsLocal & "a.ini", lFunctions.CheckCfgMap("a.ini", lsCentral, lsLocal))
            Directory.CreateDirectory(lsCentral)
            Assert.Equal(lsCentral & "a.ini", lFunctions.CheckCfgMap("a.ini", lsCentral, lsLocal))
            File.WriteAllText(lsLocal & "a.ini", "")
            Assert.Equal(lsLocal & "a.ini", lFunctions.CheckCfgMap("a.ini", lsCentral, lsLocal))
        End Sub

    End Class

    Public Class IniFileTests

        <Fact>
        Public Sub WrittenValuesReadBack()
            ' Its own file in the temp folder, deleted in Finally even when an assert fails.
            Dim lsFile As String = Path.Combine(Path.GetTempPath, "ini_" & Guid.NewGuid.ToString("N") & ".ini")
            Try
                Dim lIni As New iniFile(lsFile)
                ' 300 characters: GetString returns only the first 255, while GetStringFull
                ' returns all of them.
                Dim lsLong As String = New String("x"c, 300)
                lIni.WriteString("Main", "Taal", "NL")
                lIni.WriteInteger("Main", "Scherm", 2)
                lIni.WriteString("Vraag1", "VraagLang", lsLong)
                Assert.Equal("NL", lIni.GetString("Main", "Taal", ""))
                Assert.Equal(2, lIni.GetInteger("Main", "Scherm", -1))
                ' A key that is not in the file returns the given default.
                Assert.Equal("standaard", lIni.GetString("Main", "Ontbreekt", "standaard"))
                Assert.Equal(lsLong, lIni.GetStringFull("Vraag1", "VraagLang", ""))
                Assert.Equal(255, lIni.GetString("Vraag1", "VraagLang", "").Length)
            Finally
                File.Delete(lsFile)
            End Try
        End Sub

    End Class

End Namespace

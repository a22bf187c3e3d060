Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports RALVORIA.General
Imports Xunit

' The library keeps its activation in one shared state, so its tests must not run side by side.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Namespace General

    Public Class GeneralFunctionsTests
        Implements IDisposable

        Private ReadOnly msTemp As String = Path.Combine(Path.GetTempPath, "general_" & Guid.NewGuid.ToString("N"))
        Private ReadOnly mCulture As CultureInfo = Thread.CurrentThread.CurrentCulture

        Public Sub New()
            Directory.CreateDirectory(msTemp)
            Thread.CurrentThread.CurrentCulture = New CultureInfo("nl-NL")
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Thread.CurrentThread.CurrentCulture = mCulture
            Directory.Delete(msTemp, True)
        End Sub

        ' Only the tests pass the library's activation code.
        Private Shared Function Activated() As RALVORIA_General_Functions
            Dim lbOK As Boolean
            Dim lFunctions As New RALVORIA_General_Functions("ACTIVATION-CODE-PLACEHOLDER", lbOK)
            Assert.True(lbOK)
            Return lFunctions
        End Function

        <Fact>
        Public Sub NotActivatedInstanceAnswersEmpty()
            Dim lbOK As Boolean = True
            Dim lFunctions As New RALVORIA_General_Functions("BORB5per4res6phrehuphaCRupha4", lbOK)
            Dim lsTexts() As String = {"", "Tekst"}
            Assert.False(lbOK)
            Assert.Equal("", lFunctions.GetField("a", 1))
            Assert.Equal(" map ", lFunctions.ProperPath(" map "))
            Assert.Equal(RALVORIA_General_Functions.CheckCommandline_ResultCode.NOTACTIVATED, lFunctions.CheckCommandline("x", "Test"))
            Assert.Equal(RALVORIA_General_Functions.ReadWriteTranslationTable_ResultCode.NOTACTIVATED, lFunctions.ReadWriteTranslationTable(msTemp, "t.txt", lsTexts).Result)
        End Sub

        <Fact>
        Public Sub GetFieldSplitsRecordOnSeparator()
            Dim lsSep As String = StringResources.GetString(5036)
            Dim lFunctions = Activated()
            Dim lsRecord As String = "12" & lsSep & " Dak " & lsSep & "Asbest"
            Assert.Equal("Dak", lFunctions.GetField(lsRecord, 2))
            Assert.Equal("Asbest", lFunctions.GetField(lsRecord, "3"))
            Assert.Equal("", lFunctions.GetField(lsRecord, 4))
        End Sub

        <Fact>
        Public Sub ProperPathTrimsAndAddsSeparator()
            Dim lFunctions = Activated()
            Assert.Equal("C:\Projecten" & StringResources.GetString(5018), lFunctions.ProperPath("  C:\Projecten "))
            Assert.Equal("", lFunctions.ProperPath(Nothing))
        End Sub

        <Fact>
        Public Sub ValidateDateAndGetDateFormat()
            Dim lFunctions = Activated()
            Assert.Equal("31-12-2023", lFunctions.ValidateDate("31-12-2023"))
            Assert.Equal("2023-12-31", lFunctions.ValidateDate("31-12-2023", "yyyy-MM-dd"))
            Assert.Equal(StringResources.GetString(9064), lFunctions.ValidateDate("31-13-2023"))
            Assert.Equal(CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern, lFunctions.GetDateFormat())
        End Sub

        <Fact>
        Public Sub CheckAndChangeDecimalSeparatorSwapsLastOnly()
            Dim lFunctions = Activated()
            Assert.Equal("1.234,5", lFunctions.CheckAndChangeDecimalSeparator("1.234.5"))
            Assert.Equal("12", lFunctions.CheckAndChangeDecimalSeparator("12"))
        End Sub

        <Fact>
        Public Sub ArchiveDateIsYearMonthDay()
            Dim ldToday As Date = Now.Date
            Dim lsMonth As String = ldToday.Month.ToString
            Dim lsDay As String = ldToday.Day.ToString
            If lsMonth.Length < 2 Then lsMonth = StringResources.GetString(5078) & lsMonth
            If lsDay.Length < 2 Then lsDay = StringResources.GetString(5084) & lsDay
            Assert.Equal(ldToday.Year.ToString & lsMonth & lsDay, Activated().ArchiveDate())
        End Sub

        <Fact>
        Public Sub CheckCommandlineStripsOptions()
            Dim lsCommandline As String = StringResources.GetString(8968) & " " & StringResources.GetString(8984) & " Project 12"
            Dim lsNumbers As String = ""
            Dim lbPrepare As Boolean
            Assert.Equal(RALVORIA_General_Functions.CheckCommandline_ResultCode.OK, Activated().CheckCommandline(lsCommandline, "Test", lsNumbers, lbPrepare))
            Assert.Equal("Project 12", lsCommandline)
            Assert.Equal(StringResources.GetString(8978), lsNumbers)
            Assert.True(lbPrepare)
        End Sub

        <Fact>
        Public Sub TranslationTableIsReadAndRewritten()
            ' ProperPath ends the folder with the separator string, so the table lies under it.
            Dim lsFolder As String = Path.Combine(msTemp, "cfg")
            Dim lsTable As String = Path.DirectorySeparatorChar & "vertaling.txt"
            Dim lsFile As String = lsFolder & StringResources.GetString(5018) & lsTable
            Dim lsTexts() As String = {"", "Opslaan", "Sluiten"}
            Directory.CreateDirectory(lsFolder & StringResources.GetString(5018))
            File.WriteAllText(lsFile, "2" & StringResources.GetString(4964) & "Afsluiten")
            Assert.Equal(RALVORIA_General_Functions.ReadWriteTranslationTable_ResultCode.OK, Activated().ReadWriteTranslationTable(lsFolder, lsTable, lsTexts).Result)
            Assert.Equal("Opslaan", lsTexts(1))
            Assert.EndsWith("Afsluiten", lsTexts(2))
            Dim lsWritten As String = File.ReadAllText(lsFile)
            Assert.StartsWith(StringResources.GetString(4970), lsWritten)
            Assert.Contains("Opslaan", lsWritten)
        End Sub

        <Fact>
        Public Sub EncryptedTextDecryptsBack()
            Dim lFunctions = Activated()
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
            File.WriteAllText(lsBad, "<monster><nummer>zeven</nummer></monster>")
            Dim lFunctions = Activated()
            Assert.Null(lFunctions.ValidateXmlToXSD(lsGood, lsXsd))
            Dim lsErrors() As String = lFunctions.ValidateXmlToXSD(lsBad, lsXsd)
            Assert.Equal(2, lsErrors.Length)
            Assert.Contains("nummer", lsErrors(1))
        End Sub

        <Fact>
        Public Sub FillComboBoxTakesFirstFieldFromLocalFile()
            Dim lsCentral As String = Path.Combine(msTemp, "centraal") & Path.DirectorySeparatorChar
            Dim lsLocal As String = Path.Combine(msTemp, "lokaal") & Path.DirectorySeparatorChar
            Dim lsSep As String = StringResources.GetString(5036)
            Directory.CreateDirectory(lsCentral)
            Directory.CreateDirectory(lsLocal)
            File.WriteAllText(lsCentral & "keuzes.txt", "Centraal" & vbCrLf)
            File.WriteAllText(lsLocal & "keuzes.txt", "Dakplaten" & lsSep & "1" & vbCrLf & vbCrLf & "Vloerzeil" & lsSep & "2" & vbCrLf)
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
            Assert.Equal(StringResources.GetString(10538), lFunctions.CheckDirectory(lsLocal))
            Assert.True(Directory.Exists(lsLocal))
            File.WriteAllText(Path.Combine(msTemp, "bestand"), "")
            Assert.Equal(StringResources.GetString(10400), lFunctions.CheckDirectory(Path.Combine(msTemp, "bestand", "map")))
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
            Dim lsFile As String = Path.Combine(Path.GetTempPath, "ini_" & Guid.NewGuid.ToString("N") & ".ini")
            Try
                Dim lIni As New iniFile(lsFile)
                Dim lsLong As String = New String("x"c, 300)
                lIni.WriteString("Main", "Taal", "NL")
                lIni.WriteInteger("Main", "Scherm", 2)
                lIni.WriteString("Vraag1", "VraagLang", lsLong)
                Assert.Equal("NL", lIni.GetString("Main", "Taal", ""))
                Assert.Equal(2, lIni.GetInteger("Main", "Scherm", -1))
                Assert.Equal("standaard", lIni.GetString("Main", "Ontbreekt", "standaard"))
                Assert.Equal(lsLong, lIni.GetStringFull("Vraag1", "VraagLang", ""))
                Assert.Equal(255, lIni.GetString("Vraag1", "VraagLang", "").Length)
            Finally
                File.Delete(lsFile)
            End Try
        End Sub

    End Class

End Namespace

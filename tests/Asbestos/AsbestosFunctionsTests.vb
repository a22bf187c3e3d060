Imports System.IO
Imports RALVORIA.Asbestos
Imports Xunit

Namespace Asbestos

    ''' <summary>
    ''' Tests for RALVORIA_Asbestos_Functions. xUnit makes a new instance of this class for every
    ''' test and disposes it afterwards, so each test gets its own empty temporary folder and its
    ''' own files.
    ''' </summary>
    Public Class AsbestosFunctionsTests
        Implements IDisposable

        ''' <summary>
        ''' The GUID in "N" format makes the folder unique per instance. The trailing separator lets
        ''' the tests append file names directly, as in msTemp &amp; "OnderzoeksOpzet.ini".
        ''' </summary>
        Private ReadOnly msTemp As String = Path.Combine(Path.GetTempPath, "asbestos_" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar

        Public Sub New()
            ' The folder must exist before any test copies or writes its data files into it.
            Directory.CreateDirectory(msTemp)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' The delete is recursive, so the folder goes even with the files a test left in it.
            Directory.Delete(msTemp, True)
        End Sub

        ' Only the tests pass the library's activation code.
        Private Function Activated() As RALVORIA_Asbestos_Functions
            Dim lbOK As Boolean
            ' lbOK receives the constructor's success flag. msTemp is passed for both folder
            ' arguments, so the data files the tests put in msTemp are where the library reads
            ' them.
            Dim lFunctions As New RALVORIA_Asbestos_Functions("RALVORIA-ASBESTOS-5K8W-Q2T7-N4R9", lbOK, msTemp, msTemp, "", False)
            ' A refused activation fails here, rather than as a confusing mismatch further on.
            Assert.True(lbOK)
            Return lFunctions
        End Function

        ''' <summary>
        ''' Walks up from the test binaries' folder, one parent at a time, until a folder holds
        ''' "sample-config". This keeps the lookup independent of the build output depth.
        ''' </summary>
        Friend Shared Function SampleConfig(ByVal FileName As String) As String
            Dim lDir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            While Not Directory.Exists(Path.Combine(lDir.FullName, "sample-config"))
                lDir = lDir.Parent
            End While
            Return Path.Combine(lDir.FullName, "sample-config", FileName)
        End Function

        <Fact>
        Public Sub InvestigationPlansAreReadAndAProjectFindsItsPlan()
            ' The sample file is copied into msTemp because Activated points the library at that
            ' folder.
            File.Copy(SampleConfig("OnderzoeksOpzet.ini"), msTemp & "OnderzoeksOpzet.ini")
            Dim lFunctions As RALVORIA_Asbestos_Functions = Activated()
            Dim liNr As Integer
            Dim lPlans() As RALVORIA_Asbestos_Functions.InvestigationPlan = Nothing

            Assert.True(lFunctions.ReadInvestigationPlans(liNr, lPlans))
            ' The count is 3, yet index 3 is valid and index 0 holds a blank plan. The plans sit
            ' at 1 to 3, with slot 0 unused.
            Assert.Equal(3, liNr)
            Assert.Equal("", lPlans(0).Description)
            Assert.Equal("PRE2017TYPEB", lPlans(2).Type)
            Assert.Equal("1", lPlans(2).Pre2017)
            Assert.Equal("Asbestinventarisatie", lPlans(3).Description)
            Assert.Equal("Inventarisatie", lPlans(3).ShortDescription)

            ' The result is a plan index. "nen2991-2015" selects plan 3. An empty type with the
            ' text "B, Globaal" selects plan 2. The codes AddDef and VERVALLEN also resolve to
            ' plan 3.
            Assert.Equal(3, lFunctions.GetInvestigationPlanSelected("nen2991-2015", "0", False, liNr, lPlans, ""))
            Assert.Equal(2, lFunctions.GetInvestigationPlanSelected("", "0", False, liNr, lPlans, "B, Globaal"))
            Assert.Equal(3, lFunctions.GetInvestigationPlanSelected("AddDef", "0", False, liNr, lPlans, ""))
            Assert.Equal(3, lFunctions.GetInvestigationPlanSelected("VERVALLEN", "0", False, liNr, lPlans, ""))
        End Sub

        <Fact>
        Public Sub WithoutTheActivationCodeNoPlansAreRead()
            ' lbOK starts True, so the assert proves the constructor cleared it.
            Dim lbOK As Boolean = True
            Dim lFunctions As New RALVORIA_Asbestos_Functions("YOUR-ASBESTOS-ACCESS-KEY", lbOK, msTemp)
            Assert.False(lbOK)
            ' liNr starts at 5 to show that a refused object also resets the count to 0, besides
            ' returning False.
            Dim liNr As Integer = 5
            Dim lPlans() As RALVORIA_Asbestos_Functions.InvestigationPlan = Nothing
            Assert.False(lFunctions.ReadInvestigationPlans(liNr, lPlans))
            Assert.Equal(0, liNr)
        End Sub

        <Fact>
        Public Sub ALocationAddressIsComposedForEachReturn()
            Dim lFunctions As RALVORIA_Asbestos_Functions = Activated()
            ' With False the address comes from the separate parts: street, number and suffix give
            ' "Kerkstraat 12a". The default return gives the same text as Street.
            Assert.Equal("Kerkstraat 12a", lFunctions.GetLocationAddress(False, "", "Kerkstraat", "12", "a", "", "1234 AB", "Utrecht"))
            Assert.Equal("Kerkstraat 12a", lFunctions.GetLocationAddress(False, "", "Kerkstraat", "12", "a", "", "1234 AB", "Utrecht", RALVORIA_Asbestos_Functions.GetLocationAddress_Return.Street))
            Assert.Equal("Utrecht", lFunctions.GetLocationAddress(False, "", "Kerkstraat", "12", "a", "", "1234 AB", "Utrecht", RALVORIA_Asbestos_Functions.GetLocationAddress_Return.Place))
            Dim ls4Record As String = "4|Complex Noord|Noordweg 1-20||Zwolle|8000 AA|C12|"
            ' With True the pipe record is used instead of the passed parts. Splitting gives 0
            ' "4", 1 "Complex Noord", 2 "Noordweg 1-20", 3 "", 4 "Zwolle". So Street yields field
            ' 2 and Place yields field 4, ignoring "Kerkstraat" and "Utrecht".
            Assert.Equal("Noordweg 1-20", lFunctions.GetLocationAddress(True, ls4Record, "Kerkstraat", "12", "", "", "", "Utrecht", RALVORIA_Asbestos_Functions.GetLocationAddress_Return.Street))
            Assert.Equal("Zwolle", lFunctions.GetLocationAddress(True, ls4Record, "Kerkstraat", "12", "", "", "", "Utrecht", RALVORIA_Asbestos_Functions.GetLocationAddress_Return.Place))
            ' When the record has no street, the default return falls back to the complex name in
            ' field 1.
            Assert.Equal("Complex Noord", lFunctions.GetLocationAddress(True, "4|Complex Noord||||||", "", "", "", "", "", ""))
        End Sub

        <Fact>
        Public Sub ComplexAddressesAreSortedOnPostcodeAndNumber()
            Dim lFunctions As RALVORIA_Asbestos_Functions = Activated()
            ' Fields: 1 "3", 2 type, 3 street, 4 number, 5-10, 11 sort key, 12, 13 id.
            Dim Record3 = Function(Type As String, Street As String, Number As String, Key As String) String.Join("|", {"3", Type, Street, Number, "", "", "", "", "", "", Key, "1", "1", ""})
            ' Slot 0 is Nothing because the records are one-based. The count 3 passed below covers
            ' slots 1 to 3.
            Dim lsRecords() As String = {Nothing, Record3("1", "B", "10", "1234AB010"), Record3("1", "A", "9", "1234AB009"), Record3("2", "Deel", "", "Deel_3")}
            ' The records are sorted on the key in field 11. "1234AB009" comes before "1234AB010",
            ' so A moves ahead of B. The type-2 record keyed "Deel_3" ends last.
            lFunctions.SortAddressesInComplex(3, lsRecords)
            Assert.Equal({"A", "B", "Deel"}, lsRecords.Skip(1).Select(Function(r) r.Split("|"c)(2)).ToArray)
        End Sub

        <Fact>
        Public Sub FolderNameCodesAreReplaced()
            Dim lFunctions As RALVORIA_Asbestos_Functions = Activated()
            ' %jaar% becomes the four-digit year and %Maand% the two-digit month. %PROJECTNAAM%
            ' becomes the project name with its spaces trimmed, so " P 12 " gives "P 12". The
            ' mixed case of the codes is accepted.
            Assert.Equal("D:\Archief\" & Format(Now, "yyyy") & "\" & Format(Now, "MM") & "\P 12\", lFunctions.ReplaceSpecialCodesInFolderNames("D:\Archief\%jaar%\%Maand%\%PROJECTNAAM%\", " P 12 "))
            ' Any other %NAME% is taken from the environment, so the variable is set for this
            ' process first.
            Environment.SetEnvironmentVariable("ASBESTOS_TEST_MAP", "gedeeld")
            Assert.Equal("X\gedeeld\", lFunctions.ReplaceSpecialCodesInFolderNames("X\%ASBESTOS_TEST_MAP%\", ""))
            ' A Nothing folder name gives an empty string, not an exception.
            Assert.Equal("", lFunctions.ReplaceSpecialCodesInFolderNames(Nothing, "P1"))
        End Sub

        <Fact>
        Public Sub TheRiskClassIsSetFromThePointsOfTheFourChoices()
            ' Each data line is "text|points|"; the Spuitasbest line carries an extra field.
            File.WriteAllLines(msTemp & "TypeVelsavia.DAT", {"Spuitasbest|40||Let op|", "Asbestcement golfplaten|10|"})
            File.WriteAllLines(msTemp & "SoortVelsavia.dat", {"Amfibool|20|", "Serpentijn|5|"})
            File.WriteAllLines(msTemp & "OppervlakteStructuur.dat", {"Open vezelstructuur|15|", "Gesloten vezelstructuur|5|"})
            File.WriteAllLines(msTemp & "OppervlakteConditie.dat", {"Sterk beschadigd|15|", "Geen beschadigingen|0|"})
            Dim lFunctions As RALVORIA_Asbestos_Functions = Activated()
            Dim lKleur As Color = Color.Black
            Dim lbAfwijkend As Boolean
            Dim lPunten As New Label
            ' Klasse fixes every argument but the mode, the flag and the four choices. lKleur,
            ' lbAfwijkend and lPunten receive the outputs of the latest call.
            Dim Klasse = Function(Mode As String, Flag As String, Type As String, Soort As String, Structuur As String, Conditie As String) lFunctions.StelRisicoklasseIn(Mode, lKleur, lbAfwijkend, Flag, Nothing, Type, Soort, Structuur, Conditie, msTemp, msTemp, "TypeVelsavia.DAT", "SoortVelsavia.dat", "OppervlakteStructuur.dat", "OppervlakteConditie.dat", Nothing, lPunten)

            ' 10 + 5 + 5 + 0 = 20 points gives class 1 in green. The lower-case "asbestcement
            ' golfplaten" still matches its line.
            Assert.Equal("Risicoklasse 1", Klasse("", "1", "asbestcement golfplaten", "Serpentijn", "Gesloten vezelstructuur", "Geen beschadigingen"))
            Assert.Equal(Color.Green, lKleur)
            Assert.Equal("20 punten", lPunten.Text)
            ' 10 + 20 + 15 + 15 = 60 points gives class 2 in dark orange.
            Assert.Equal("Risicoklasse 2", Klasse("", "1", "Asbestcement golfplaten", "Amfibool", "Open vezelstructuur", "Sterk beschadigd"))
            Assert.Equal(Color.DarkOrange, lKleur)
            Assert.False(lbAfwijkend)
            ' 40 + 20 + 15 + 0 = 75 points gives class 3 in red. lbAfwijkend turns True with the
            ' Spuitasbest line, the one with the extra field.
            Assert.Equal("Risicoklasse 3", Klasse("", "1", "Spuitasbest", "Amfibool", "Open vezelstructuur", "Geen beschadigingen"))
            Assert.Equal(Color.Red, lKleur)
            Assert.True(lbAfwijkend)
            ' Mode "MSG" returns a text that includes the point total instead of the class alone.
            Assert.Contains("Totaal: 75 punten", Klasse("MSG", "1", "Spuitasbest", "Amfibool", "Open vezelstructuur", "Geen beschadigingen"))

            ' An unknown kind together with an empty condition yields "Risicoklasse ?" in gray.
            Assert.Equal("Risicoklasse ?", Klasse("", "1", "Spuitasbest", "Onbekend", "Open vezelstructuur", ""))
            Assert.Equal(Color.Gray, lKleur)
            ' Mode "MSGDGV" with no choices at all returns "NOMSG".
            Assert.Equal("NOMSG", Klasse("MSGDGV", "1", "", "", "", ""))
            ' Flag "0" gives an empty result, even with four valid choices.
            Assert.Equal("", Klasse("", "0", "Spuitasbest", "Amfibool", "Open vezelstructuur", "Geen beschadigingen"))
        End Sub

        <Fact>
        Public Sub ScopeChoicesAreLoadedSetAndSaved()
            File.WriteAllLines(msTemp & "BEREIK.DAT", {"Gehele bouwwerk|", "Gedeelte van bouwwerk of object|", "Buitenterrein|"})
            Dim lFunctions As RALVORIA_Asbestos_Functions = Activated()
            Dim lPlans() As RALVORIA_Asbestos_Functions.InvestigationPlan = {Nothing}
            Dim lList As New ListBox With {.SelectionMode = SelectionMode.MultiSimple}
            Dim lsValue As String = ""

            ' Each line of BEREIK.DAT becomes one list item.
            lFunctions.OmvangLoadListbox(lList, -1, 0, lPlans, False)
            Assert.Equal(3, lList.Items.Count)
            ' The stored value is "F=" followed by "#"-terminated choice texts. A lower-case text
            ' still selects its item.
            lFunctions.OmvangSetListbox("F=gedeelte van bouwwerk of object#Buitenterrein#", lList, -1, 0, lPlans)
            lFunctions.OmvangSaveListbox(lsValue, lList, -1, 0, lPlans)
            ' Saving writes each item as spelled in the list, not as it was passed in.
            Assert.Equal("F=Gedeelte van bouwwerk of object#Buitenterrein#", lsValue)
            ' A bare "1#" selects the first choice. The save then holds only that item, so setting
            ' first cleared the earlier selection.
            lFunctions.OmvangSetListbox("1#", lList, -1, 0, lPlans)
            lFunctions.OmvangSaveListbox(lsValue, lList, -1, 0, lPlans)
            Assert.Equal("F=Gehele bouwwerk#", lsValue)
        End Sub

    End Class

End Namespace

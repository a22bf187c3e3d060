Imports System.Drawing
Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports MelleRia
Imports RALVORIA.General
Imports Xunit

Namespace MelleRiaTests

    ' Paths are built as the program builds them, with a backslash before the file name; under
    ' Mono, MONO_IOMAP=all maps it.
    Public Class AlgemeenTests
        Implements IDisposable

        ''' <summary>
        ''' No trailing separator here. Folder adds "/" to the subfolders it returns.
        ''' </summary>
        Private ReadOnly msTemp As String = Path.Combine(Path.GetTempPath, "melleria_" & Guid.NewGuid.ToString("N"))
        ''' <summary>
        ''' Saved before the constructor switches cultures, and put back in Dispose. The tests
        ''' change the culture of the thread that runs them.
        ''' </summary>
        Private ReadOnly mCulture As CultureInfo = Thread.CurrentThread.CurrentCulture

        Public Sub New()
            Directory.CreateDirectory(msTemp)
            ' Every test runs under nl-NL unless it sets another culture itself.
            Thread.CurrentThread.CurrentCulture = New CultureInfo("nl-NL")
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Thread.CurrentThread.CurrentCulture = mCulture
            Directory.Delete(msTemp, True)
        End Sub

        ''' <summary>
        ''' Creates the subfolder and returns it with a trailing "/", so file names can be appended
        ''' directly.
        ''' </summary>
        Private Function Folder(ByVal lsName As String) As String
            Directory.CreateDirectory(Path.Combine(msTemp, lsName))
            Return Path.Combine(msTemp, lsName) & "/"
        End Function

        ' The program passes its own, different code; only a test passes the one that activates.
        Private Shared Function NewAlgemeen(Optional ByVal lsActivation As String = "Mimer") As Algemeen
            ' "J" does not activate: VALDATES and TypeMonsterCodeToTekst do nothing with it. The
            ' tests that pass "J" check methods that work without activation.
            Dim loAlgemeen As New Algemeen
            loAlgemeen.Activation = lsActivation
            Return loAlgemeen
        End Function

        <Fact>
        Public Sub LaboratoryCommunicationFolderIsCreatedPerMode()
            Dim lsComm As String = Folder("comm")
            Dim loAlgemeen = NewAlgemeen("J")
            ' Each mode gets a subfolder named after it under the base folder, and the returned
            ' path starts with base plus mode.
            Dim lsRequests As String = loAlgemeen.GetLaboratoryCommunicationFolder("Requests", lsComm)
            Dim lsResults As String = loAlgemeen.GetLaboratoryCommunicationFolder("Results", lsComm)
            Assert.True(Directory.Exists(Path.Combine(msTemp, "comm", "Requests")))
            Assert.True(Directory.Exists(Path.Combine(msTemp, "comm", "Results")))
            Assert.StartsWith(lsComm & "Requests", lsRequests)
            Assert.StartsWith(lsComm & "Results", lsResults)
            ' A file in the way of the mode folder leaves the base folder.
            File.WriteAllText(lsComm & "Blocked", "")
            ' A file named Blocked stops the folder from being created, so the base folder itself
            ' comes back.
            Assert.Equal(lsComm, loAlgemeen.GetLaboratoryCommunicationFolder("Blocked", lsComm))
        End Sub

        <Fact>
        Public Sub ConvertLaboratoryIniWritesTheCentralFile()
            Dim lsConfig As String = Folder("config"), lsCentral As String = Folder("central"), lsComm As String = Folder("comm")
            ' An old-style ini with an EXE section and two program sections, written into the
            ' config folder.
            Dim loOld As New iniFile(lsConfig & "GB-TSD II Laboratorium.ini")
            loOld.WriteString("EXE", "Name", "Lab")
            loOld.WriteString("EXE", "File", "C:\LAB\lab.exe")
            loOld.WriteString("PROGRAMMA90", "Name", "Asbest")
            loOld.WriteString("Programma1", "Programma-Name", "Asbest materiaal")

            ' The conversion writes Laboratorium.ini in the config folder. The old EXE File lands
            ' in section B020Z-LABORATORIUM and PROGRAMMA90's Name lands in I1930-PROGRAMMA1.
            NewAlgemeen("J").ConvertLaboratoryINI(lsComm, lsConfig, lsCentral)

            Dim loLab As New iniFile(lsConfig & "Laboratorium.ini")
            Assert.Equal("Asbest", loLab.GetString("I1930-PROGRAMMA1", "Name", ""))
            Assert.Equal("C:\LAB\lab.exe", loLab.GetString("B020Z-LABORATORIUM", "File", ""))
            ' The key that numbers a program is a hidden string that nothing pins: no program is
            ' converted into the profile file.
            Assert.Equal("", New iniFile(lsConfig & "ProfielLaboratorium.ini").GetString("Programma1", "Programma-Name", ""))
            ' Once converted, a changed old file is not read again.
            loOld.WriteString("PROGRAMMA90", "Name", "Gewijzigd")
            ' The second conversion leaves Laboratorium.ini as it was, so the changed name is not
            ' taken over.
            NewAlgemeen("J").ConvertLaboratoryINI(lsComm, lsConfig, lsCentral)
            Assert.Equal("Asbest", loLab.GetString("I1930-PROGRAMMA1", "Name", ""))
        End Sub

        <Fact>
        Public Sub ValideerConfiguratieLaboratoriumReadsTheLabsOfLaboConfig()
            Dim lsConfig As String = Folder("labo")
            ' Two workflow sections that hold only a lab name.
            File.WriteAllLines(lsConfig & "LaboConfig.xml", {"[Workflow1]", "LaboratoriumNaam=Lab A", "[Workflow2]", "LaboratoriumNaam=Fibrecount"})
            Dim loAlgemeen = NewAlgemeen("J")
            ' Without batches only the fibre count lab is checked, on a key that is a hidden string
            ' nothing pins, so it counts as missing.
            loAlgemeen.FibrecountMode = "if_submitted"
            ' The result is read with CBool: False means the configuration is refused. The second
            ' folder passed is empty.
            Assert.False(CBool(loAlgemeen.ValideerConfiguratieLaboratorium(lsConfig, Folder("leeg"))))
            ' In another mode no lab is checked; no LaboConfig at all is valid.
            loAlgemeen.FibrecountMode = "SWAS"
            Assert.True(CBool(loAlgemeen.ValideerConfiguratieLaboratorium(lsConfig, Folder("leeg"))))
            Assert.True(CBool(loAlgemeen.ValideerConfiguratieLaboratorium(Folder("geen"), Folder("leeg"))))
        End Sub

        <Fact>
        Public Sub ExposureRegisterAnswersWhatTheInspectionFormReads()
            Dim loAlgemeen = NewAlgemeen()
            loAlgemeen.DirConfigCentraal = Folder("central")
            ' Keys and data are read from index 1. A data record is a "|"-separated line.
            Dim lsKeys() As String = {"", "2"}, lsData() As String = {"", "Vloerzeil|Vloerbedekking|||J. de Vries|"}
            ' With no samples the answer is "OK|001"; the sample below changes only the code after
            ' "OK|".
            Assert.Equal("OK|001", loAlgemeen.BepaalWaardeBlootstellingsregistratieProject(0, {""}, 1, lsKeys, lsData, Nothing))
            ' A sample, but no exposure time configured.
            Assert.Equal("OK|002", loAlgemeen.BepaalWaardeBlootstellingsregistratieProject(1, {"", "14|B1|1|"}, 1, lsKeys, lsData, Nothing))
        End Sub

        ' After a disk restore a save file replaces the file it was saved from; No in the question
        ' skips the dated copy of the project file.
        <Fact>
        Public Sub RestoreSaveBestandenPutsTheSaveInPlaceOfItsFile()
            ' A project file, an older numbered copy of it, and that copy's save file with the
            ' given extension.
            Dim lsDir As String = Folder("project")
            File.WriteAllText(lsDir & "Kantoor.vel", "project")
            File.WriteAllText(lsDir & "Kantoor_1.vel", "oud")
            File.WriteAllText(lsDir & "Kantoor_1.velb", "bewaard")
            Using lTimer As New Windows.Forms.Timer With {.Interval = 100}
                ' RestoreSaveBestanden asks its question in a modal message box, and this timer
                ' runs inside that loop. Each tick clicks No if a box is open; the ?. skips ticks
                ' when none is.
                AddHandler lTimer.Tick, Sub() Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).FirstOrDefault(Function(f) f.GetType.Name = "MessageBoxForm")?.Controls.OfType(Of Windows.Forms.Button).First(Function(b) b.Text = "No").PerformClick()
                lTimer.Start()
                ' In this run the method returns an empty string.
                Assert.Equal("", NewAlgemeen().RestoreSaveBestanden(lsDir, "Kantoor.vel", "velb"))
            End Using
            ' The save's text replaces Kantoor_1.vel, and the save file itself is removed.
            Assert.Equal("bewaard", File.ReadAllText(lsDir & "Kantoor_1.vel"))
            Assert.False(File.Exists(lsDir & "Kantoor_1.velb"))
        End Sub

        <Fact>
        Public Sub ValdatesRebuildsDatesInSystemOrder()
            ' The day, month and year order is taken from the culture's own date of 12/31/1997.
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            Dim loAlgemeen = NewAlgemeen()
            Dim lsUit As String = "", lbCorrect As Boolean, lsFormat As String = ""
            ' The text after the date is ignored and dots are accepted as separators. 6.5.2007 is
            ' rebuilt month first for en-US, which parses back as 5 June 2007.
            loAlgemeen.VALDATES("6.5.2007 (opname)", lsUit, lbCorrect, lsFormat)
            Assert.True(lbCorrect)
            Assert.Equal(New Date(2007, 6, 5), Date.Parse(lsUit, New CultureInfo("en-US")))

            ' Month 13 is refused. Setting the output first shows that a refused date leaves it
            ' untouched.
            lsUit = "ongewijzigd"
            loAlgemeen.VALDATES("31-13-2007", lsUit, lbCorrect, lsFormat)
            Assert.False(lbCorrect)
            Assert.Equal("ongewijzigd", lsUit)

            ' This exact text counts as correct and empties the output.
            loAlgemeen.VALDATES("Datum & Tijdstip onderzoek vervallen ...", lsUit, lbCorrect, lsFormat)
            Assert.True(lbCorrect)
            Assert.Equal("", lsUit)
        End Sub

        <Fact>
        Public Sub ValdatesAcceptsLeapDayBefore1996()
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            Dim lsUit As String = "", lbCorrect As Boolean, lsFormat As String = ""
            ' 1992 is a leap year, so 2-29-1992 is accepted and read back as 29 February.
            NewAlgemeen().VALDATES("2-29-1992", lsUit, lbCorrect, lsFormat)
            Assert.True(lbCorrect)
            Assert.Equal(New Date(1992, 2, 29), Date.Parse(lsUit, New CultureInfo("en-US")))
        End Sub

        <Fact>
        Public Sub ValdatesDoesNothingWithoutActivation()
            Dim lsUit As String = "x", lbCorrect As Boolean = False, lsFormat As String = ""
            ' With "J" nothing is checked: lbCorrect keeps its False and the output keeps "x".
            NewAlgemeen("J").VALDATES("5-6-2007", lsUit, lbCorrect, lsFormat)
            Assert.False(lbCorrect)
            Assert.Equal("x", lsUit)
        End Sub

        <Fact>
        Public Sub TypeMonsterCodesAndTextsConvert()
            Dim loAlgemeen = NewAlgemeen()
            ' The texts come from these fields. Code B gives the Lucht text, and M(P1) keeps its
            ' argument in brackets: "Methode [P1]".
            loAlgemeen.lsBlootstellingHechtgebondenMateriaal = "Materiaal"
            loAlgemeen.lsBlootstellingHechtgebondenLucht = "Lucht"
            loAlgemeen.lsBlootstellingHechtgebondenKleef = "Kleef"
            loAlgemeen.lsBlootstellingMethodeBepalen = "Methode"
            Assert.Equal("Lucht", loAlgemeen.TypeMonsterCodeToTekst("B"))
            Assert.Equal("Methode [P1]", loAlgemeen.TypeMonsterCodeToTekst("M(P1)"))
            Assert.Equal("ONBEKEND", loAlgemeen.TypeMonsterCodeToTekst("X"))
            ' "KLEEF" matches the Kleef text regardless of case. The bracketed method text does
            ' not convert back and gives ONBEKEND, as an unknown code does.
            Assert.Equal("H", loAlgemeen.TypeMonsterTekstToCode("KLEEF"))
            Assert.Equal("ONBEKEND", loAlgemeen.TypeMonsterTekstToCode("Methode [P1]"))
            ' Without activation a code gives an empty string.
            Assert.Equal("", NewAlgemeen("J").TypeMonsterCodeToTekst("B"))
        End Sub

        <Fact>
        Public Sub CreateThumbOfPictureScalesIntoThumbnailsFolder()
            ' The program's form of the folder: the "/" from Folder is trimmed and replaced by a
            ' backslash.
            Dim lsProject As String = Folder("project").TrimEnd("/"c) & "\"
            Using loBitmap As New Bitmap(800, 400)
                loBitmap.Save(Path.Combine(msTemp, "project", "foto.jpg"), Imaging.ImageFormat.Jpeg)
            End Using
            Dim loAlgemeen = NewAlgemeen("J")
            Dim lsThumb As String = ""
            ' An 800 by 400 picture is scaled to 200 by 100, keeping its 2:1 ratio. It is saved as
            ' name_Thumb.jpg in a Thumbnails subfolder, and its path comes back in the backslash
            ' form.
            Assert.True(loAlgemeen.CreateThumbOfPicture(lsProject & "foto.jpg", False, lsThumb, lsProject))
            Assert.Equal(lsProject & "Thumbnails\foto_Thumb.jpg", lsThumb)
            Using loThumb As Image = Image.FromFile(Path.Combine(msTemp, "project", "Thumbnails", "foto_Thumb.jpg"))
                Assert.Equal(New Size(200, 100), loThumb.Size)
            End Using
            ' A picture that can't be read gives no thumb.
            File.WriteAllText(Path.Combine(msTemp, "project", "kapot.jpg"), "geen foto")
            Assert.False(loAlgemeen.CreateThumbOfPicture(lsProject & "kapot.jpg", False, lsThumb, lsProject))
        End Sub

        <Fact>
        Public Sub TcpConfigRoundTripAndDefaults()
            Dim lsConfig As String = Folder("cfg"), lsCentral As String = Folder("central")
            Dim loAlgemeen = NewAlgemeen("J")
            Dim lsServer As String = "127.0.0.1", lsMyIP As String = "127.0.0.2", liPort As Integer = 2000, liFtp As Integer = 2121
            Dim lbTcp As Boolean = True, lsNick As String = "pc1", lsTest As String = "J", lsDelRes As String = "Ja", lsDelInsp As String = "Nee"
            Dim ldTimeOut As Double = 300
            ' The timeout is passed ByRef: 300 comes back as 120, and 120 is also what is read
            ' back.
            loAlgemeen.SaveTCPConfig(lsConfig, lsCentral, lsServer, lsMyIP, liPort, liFtp, lbTcp, lsNick, lsTest, lsDelRes, lsDelInsp, ldTimeOut)
            Assert.Equal(120, ldTimeOut)

            Dim lsServer2 As String = "", lsMyIP2 As String = "", liPort2 As Integer, liFtp2 As Integer, lbTcp2 As Boolean
            Dim lsNick2 As String = "", lsTest2 As String = "", lsDelRes2 As String = "", lsDelInsp2 As String = "", ldTimeOut2 As Double
            ' Reading TCPConfig.cfg returns every value that was saved, so it is the file
            ' SaveTCPConfig wrote.
            loAlgemeen.ReadTCPConfig("TCPConfig.cfg", lsConfig, lsCentral, lsServer2, lsMyIP2, liPort2, liFtp2, lbTcp2, lsNick2, lsTest2, lsDelRes2, lsDelInsp2, ldTimeOut2)
            Assert.Equal({"127.0.0.1", "127.0.0.2", "pc1", "J", "Ja", "Nee"}, {lsServer2, lsMyIP2, lsNick2, lsTest2, lsDelRes2, lsDelInsp2})
            Assert.Equal({2000, 2121}, {liPort2, liFtp2})
            Assert.True(lbTcp2)
            Assert.Equal(120, ldTimeOut2)

            ' Without the file the defaults stand.
            loAlgemeen.ReadTCPConfig("Anders.cfg", lsConfig, lsCentral, lsServer2, lsMyIP2, liPort2, liFtp2, lbTcp2, lsNick2, lsTest2, lsDelRes2, lsDelInsp2, ldTimeOut2)
            ' With a file that does not exist, every output is overwritten with its default: ports
            ' 1130 and 1121, no TCP, timeout 40.
            Assert.Equal({1130, 1121}, {liPort2, liFtp2})
            Assert.False(lbTcp2)
            Assert.Equal(40, ldTimeOut2)
        End Sub

        <Fact>
        Public Sub SettingsAreWrittenAndReadPerComputer()
            Dim lsCentral As String = Folder("central")
            Dim loAlgemeen = NewAlgemeen("J")
            loAlgemeen.DirConfigCentraal = lsCentral
            loAlgemeen.CompanyName = "Bedrijf BV"
            loAlgemeen.CompanyGCSID = "B123"
            ' Writes the company settings to the central folder's file named after this computer.
            ' The test then adds status entries to that same file directly.
            loAlgemeen.WriteIniAlgemeen("")
            Dim loIni As New iniFile(lsCentral & Environment.MachineName & ".ini")
            ' Each entry is "name;colour". The colour part, for example "255,0,0", is kept as
            ' text.
            loIni.WriteString("StatusAdresComplex", "StatusAdresComplex1", "Gereed;0,255,0")
            loIni.WriteString("StatusAdresComplex", "StatusAdresComplex2", "Bezig;255,0,0")
            loIni.WriteString("Algemeen", "StatusAdresComplexActive", "1")

            Dim loGelezen = NewAlgemeen("J")
            loGelezen.DirConfigCentraal = lsCentral
            loGelezen.ReadIniAlgemeen()
            Assert.Equal("Bedrijf BV", loGelezen.CompanyName)
            Assert.Equal("B123", loGelezen.CompanyGCSID)
            Assert.Equal("1", loGelezen.StatusAdresComplexActive)
            ' Statuses come back in the order of their numbered keys.
            Assert.Equal({"Gereed", "Bezig"}, loGelezen.StatusAdresComplex.Select(Function(s) s.Name))
            Assert.Equal("255,0,0", loGelezen.StatusAdresComplex(1).Color)
            ' A status section that is absent gives an empty list.
            Assert.Empty(loGelezen.StatusRuimteBronComplex)
        End Sub

        <Fact>
        Public Sub ReadIniOpslaglocatiesReadsTemplatesAndRefreshPaths()
            Dim lsCentral As String = Folder("central")
            Dim loIni As New iniFile(lsCentral & "ConfigOpslaglocaties.ini")
            loIni.WriteString("General", "SaveLocationModus", "3")
            loIni.WriteString("General", "ArchiveerStandaardMap", "D:\Archief\")
            loIni.WriteString("Sjabloon1", "Description", "Standaard")
            loIni.WriteString("Sjabloon1", "Path", "D:\Projecten\")
            loIni.WriteString("Sjabloon1", "Default", "1")
            loIni.WriteString("Sjabloon2", "Description", "Extern")
            loIni.WriteString("Sjabloon2", "PathArchive", "E:\Archief\")
            loIni.WriteString("RefreshPaths", "Path1", "D:\Projecten\")

            Dim loAlgemeen = NewAlgemeen("J")
            loAlgemeen.DirConfigCentraal = lsCentral
            ' Reads ConfigOpslaglocaties.ini from DirConfigCentraal.
            loAlgemeen.ReadIniOpslaglocaties()
            Assert.Equal("3", loAlgemeen.SaveLocationModus)
            Assert.Equal("D:\Archief\", loAlgemeen.ArchiveerStandaardMap)
            ' One entry per template section, with no empty slot in the arrays. A key a template
            ' lacks gives "", and a missing Default gives "0".
            Assert.Equal(2, loAlgemeen.SaveLocationSjabloonNumber)
            Assert.Equal({"Standaard", "Extern"}, loAlgemeen.SaveLocationSjabloonDescription)
            Assert.Equal({"D:\Projecten\", ""}, loAlgemeen.SaveLocationSjabloonPath)
            Assert.Equal({"", "E:\Archief\"}, loAlgemeen.SaveLocationSjabloonPathArchive)
            Assert.Equal({"1", "0"}, loAlgemeen.SaveLocationSjabloonDefault)
            Assert.Equal(1, loAlgemeen.SaveLocationRefreshPathsNumber)
            ' The single refresh path is read at index 1.
            Assert.Equal("D:\Projecten\", loAlgemeen.SaveLocationRefreshPaths(1))
        End Sub

    End Class

End Namespace

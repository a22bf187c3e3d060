Imports RALVORIA.General

''' <summary>
''' What the configuration, new-project and inspection forms share: a client's standard notes
''' and appointments, the default auto-numbering file and automatic source numbers.
''' </summary>
Module Algemeen

    ''' <summary>
    ''' Adds the standard notes and appointments of client lsKlantnummer
    ''' (NotitieAfsprakenBedrijven.dat, lines "klantnummer|titel|document|opmerkingen|").
    ''' </summary>
    Public Sub SetNotitieAfsprakenBedrijf(ByVal lsKlantnummer As String)
        Dim lsFile As String = gsDirConfig & "NotitieAfsprakenBedrijven.dat"
        If Not System.IO.File.Exists(lsFile) Then lsFile = gsDirConfigCentraal & "NotitieAfsprakenBedrijven.dat"
        If Not System.IO.File.Exists(lsFile) OrElse String.IsNullOrEmpty(lsKlantnummer) Then Exit Sub
        For Each lsLine As String In System.IO.File.ReadAllLines(lsFile)
            If lsLine <> "" AndAlso GetField(lsLine, 1) = lsKlantnummer Then AddNotitieAfspraak(GetField(lsLine, 2), GetField(lsLine, 3), GetField(lsLine, 4))
        Next
    End Sub

    Private Sub AddNotitieAfspraak(ByVal lsTitel As String, ByVal lsDocument As String, ByVal lsOpmerking As String)
        ' "[config]" stands for the config folder the document was chosen in.
        If lsDocument.ToLower.StartsWith("[config]") Then
            lsDocument = lsDocument.Substring(8)
            lsDocument = If(System.IO.File.Exists(gsDirConfig & lsDocument), gsDirConfig, gsDirConfigCentraal) & lsDocument
        End If
        giNrNotitiesAfspraken += 1
        ReDim Preserve gsNotitiesAfspraken(giNrNotitiesAfspraken)
        gsNotitiesAfspraken(giNrNotitiesAfspraken) = gsRALVORIAAlgemeen.Maak12Record(lsTitel, Now.ToString, lsDocument, lsOpmerking, Now.ToString)
    End Sub

    ''' <summary>
    ''' Writes ConfigAutoNummering.ini with the values its readers take when a key is missing:
    ''' sample and source numbering on without prefix, suffix or digits, project codes off.
    ''' </summary>
    Public Sub MaakIniFileDefaultAutoMonsternummeringBronnummering(ByRef oIniFile As iniFile)
        oIniFile.WriteString("General", "Actief", "1")
        For liIndex As Integer = 1 To 5
            oIniFile.WriteString("OpmaakType" & liIndex.ToString, "Voorloper", "")
            oIniFile.WriteString("OpmaakType" & liIndex.ToString, "NrDigits", "0")
            oIniFile.WriteString("OpmaakType" & liIndex.ToString, "Achtervoegsel", "")
        Next
        oIniFile.WriteString("Bronnummers", "Actief", "1")
        oIniFile.WriteString("Bronnummers", "KopieBronNieuweWaarde", "0")
        oIniFile.WriteString("Bronnummers", "KopieBronViaRuimteNieuweWaarde", "0")
        oIniFile.WriteString("Bronnummers", "Voorloper", "")
        oIniFile.WriteString("Bronnummers", "Achtervoegsel", "")
        oIniFile.WriteString("Bronnummers", "NrDigits", "0")
        oIniFile.WriteString("Projectcode", "Active", "0")
    End Sub

    ''' <summary>
    ''' The next free automatic source number (ConfigAutoNummering.ini [Bronnummers] Voorloper,
    ''' NrDigits, Achtervoegsel), counted from the project's start number past the numbers in
    ''' lsAlGehad ("|nr|nr|"). "-1" when automatic source numbers are off.
    ''' </summary>
    Public Function BronnummerMaakAutoAan(ByVal lsAlGehad As String) As String
        Dim lIni As New iniFile(CheckCfgMap("ConfigAutoNummering.ini"))
        If lIni.GetString("Bronnummers", "Actief", "1") <> "1" Then Return "-1"
        Dim lsVoorloper As String = lIni.GetString("Bronnummers", "Voorloper", "")
        Dim liDigits As Integer = CInt(Val(lIni.GetString("Bronnummers", "NrDigits", "0")))
        Dim lsAchtervoegsel As String = lIni.GetString("Bronnummers", "Achtervoegsel", "")
        Dim liNummer As Integer = Math.Max(1, CInt(Val(gsProjectBronnummerTellerStart)))
        Do
            Dim lsNummer As String = lsVoorloper & liNummer.ToString.PadLeft(liDigits, "0"c) & lsAchtervoegsel
            If InStr(LCase(lsAlGehad), "|" & LCase(lsNummer) & "|") = 0 Then Return lsNummer
            liNummer += 1
        Loop
    End Function

End Module

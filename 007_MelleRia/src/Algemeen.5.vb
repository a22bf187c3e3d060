' Loads and saves application settings in two stores. WriteIniAlgemeen copies shared setting
' fields into the "Algemeen" section of a per-computer ini file. ReadTCPConfig and SaveTCPConfig
' exchange ten TCP settings through a plain text file with one value per line, and the line order
' is the contract between them. Both TCP methods clamp the accept timeout to the range 10 to 120,
' so no value outside that range is saved, and a value read from the file is clamped the same way.
Imports System.IO
Imports System.Type
Imports AxTX4OLEBCRLib
Imports RALVORIA.General
Imports RALVORIA.General.ErrorHandling

Partial Public Class Algemeen


    ''' <summary>
    ''' Writes each setting as a string. When lsModus is "TempleadOnly", only the Blootstelling
    ''' group is written. Any other value, including an empty string, also writes the general,
    ''' company and disk/thumbnail groups. Exceptions from opening or writing are caught and
    ''' ignored, so keys written before a failure stay written.
    ''' </summary>
    Public Sub WriteIniAlgemeen(ByVal lsModus As String)
        Dim ini As iniFile
        Dim lnAnswer As Integer
        Dim lsAnswer As String

        Try
            ' The file name is IniPathPrefix, then the machine name, then ".ini", so each computer
            ' keeps its own settings file.
            ini = New iniFile(IniPathPrefix & MyComputerName & ".ini")
        Catch ex As Exception
        End Try

        Try
            If lsModus <> "TempleadOnly" Then
                ini.WriteString("Algemeen", "lsBackcolorVerplichtWerkvoorbereiding", lsBackcolorVerplichtWerkvoorbereiding)
                ini.WriteString("Algemeen", "lsBackcolorVerplichtInventarisatie", lsBackcolorVerplichtInventarisatie)
                ini.WriteString("Algemeen", "lsBackcolorVerplichtRapportage", lsBackcolorVerplichtRapportage)
                ini.WriteString("Algemeen", "lsMeldingsformulierProjectcode", lsMeldingsformulierProjectcode)
                ini.WriteString("Algemeen", "lsMeldingsformulierOrdernummer", lsMeldingsformulierOrdernummer)
                ini.WriteString("Algemeen", "lsMeldingsformulierDIAAantalIpvNamen", lsMeldingsformulierDIAAantalIpvNamen)
                ' This normalises the field itself, not just the stored text. Any value other than
                ' "Nee", such as "Ja" or an empty string, becomes "Vragen", so only those two
                ' values reach the file.
                If lsShowMeldingFormulierNaLAVSMelding <> "Nee" Then
                    lsShowMeldingFormulierNaLAVSMelding = "Vragen"
                End If
                ini.WriteString("Algemeen", "lsShowMeldingFormulierNaLAVSMelding", lsShowMeldingFormulierNaLAVSMelding)
                ini.WriteString("Algemeen", "CompanyName", CompanyName)
                ini.WriteString("Algemeen", "CompanyGCSID", CompanyGCSID)
                ini.WriteString("Algemeen", "PostcodeNLAPIKey", PostcodeNLAPIKey)
                ini.WriteString("Algemeen", "PostcodeNLAPISecret", PostcodeNLAPISecret)
            End If

            ' This group is written in both modes.
            ini.WriteString("Algemeen", "lsBlootstellingHechtgebondenMateriaal", lsBlootstellingHechtgebondenMateriaal)
            ini.WriteString("Algemeen", "lsBlootstellingHechtgebondenLucht", lsBlootstellingHechtgebondenLucht)
            ini.WriteString("Algemeen", "lsBlootstellingHechtgebondenKleef", lsBlootstellingHechtgebondenKleef)
            ini.WriteString("Algemeen", "lsBlootstellingHechtgebondenVeeg", lsBlootstellingHechtgebondenVeeg)
            ini.WriteString("Algemeen", "lsBlootstellingNietHechtgebondenMateriaal", lsBlootstellingNietHechtgebondenMateriaal)
            ini.WriteString("Algemeen", "lsBlootstellingNietHechtgebondenLucht", lsBlootstellingNietHechtgebondenLucht)
            ini.WriteString("Algemeen", "lsBlootstellingNietHechtgebondenKleef", lsBlootstellingNietHechtgebondenKleef)
            ini.WriteString("Algemeen", "lsBlootstellingNietHechtgebondenVeeg", lsBlootstellingNietHechtgebondenVeeg)
            ini.WriteString("Algemeen", "lsBlootstellingOnbekendMateriaal", lsBlootstellingOnbekendMateriaal)
            ini.WriteString("Algemeen", "lsBlootstellingOnbekendLucht", lsBlootstellingOnbekendLucht)
            ini.WriteString("Algemeen", "lsBlootstellingOnbekendKleef", lsBlootstellingOnbekendKleef)
            ini.WriteString("Algemeen", "lsBlootstellingOnbekendVeeg", lsBlootstellingOnbekendVeeg)
            ini.WriteString("Algemeen", "lsBlootstellingMethodeBepalen", lsBlootstellingMethodeBepalen)

            If lsModus <> "TempleadOnly" Then
                ' Non-string settings are stored through ToString.
                ini.WriteString("Algemeen", "ldKritischeGrensDiskRuimte", ldKritischeGrensDiskRuimte.ToString)
                ini.WriteString("Algemeen", "liThumbSize", liThumbSize.ToString)
                ini.WriteString("Algemeen", "lsBOnderzoekAdviesSetYesOptionAuto", lsBOnderzoekAdviesSetYesOptionAuto)
                ini.WriteString("Algemeen", "lsBonderzoekAdviesDisable0OptionSetting", lsBonderzoekAdviesDisable0OptionSetting)
            End If

        Catch ex As Exception
        End Try

        Exit Sub

    End Sub

    Public Sub ReadTCPConfig(ByVal FileName As String, ByVal DirConfig As String, ByVal DirConfigCentral As String,
                             ByRef ServerIP As String, ByRef MyIP As String, ByRef PPCPort As Integer, ByRef FTPPortDefault As Integer, ByRef UseTcpClient As Boolean,
                             ByRef NickName As String, ByRef TestWebAvailabilityStart As String, ByRef TCPDelResAfterSend As String, ByRef TCPDelInspAfterSend As String,
                             ByRef TimeOutAccept As Double)
        Dim FileStream As FileStream
        Dim StreamReader As StreamReader
        Dim TCPVar() As String
        Dim lError As Integer

        ServerIP = "145.89.155.2"
        PPCPort = 1130
        FTPPortDefault = 1121
        UseTcpClient = False
        NickName = ""
        TestWebAvailabilityStart = ""
        TCPDelResAfterSend = "Nee"
        TCPDelInspAfterSend = "Nee"
        TimeOutAccept = 40

        If System.IO.File.Exists(DirConfig & FileName) Or System.IO.File.Exists(DirConfigCentral & FileName) Then
            lError = 0
            ' Any error from here on jumps to ErrorFileOpen. That handler sets lError to 1 and
            ' resumes at the next statement, so the lError checks below skip the parsing.
            On Error GoTo ErrorFileOpen
            FileStream = New System.IO.FileStream(CheckCfgMap(FileName, DirConfig, DirConfigCentral), IO.FileMode.Open)
            StreamReader = New System.IO.StreamReader(FileStream, System.Text.Encoding.Default)
            If lError = 0 Then
                ' Splitting on CR LF gives one array element per line. This matches the line
                ' endings SaveTCPConfig writes.
                TCPVar = Split(StreamReader.ReadToEnd, vbCrLf)
                StreamReader.Close()
                FileStream.Close()

                If lError = 0 Then
                    PPCPort = TCPVar(0)
                    FTPPortDefault = TCPVar(1)
                    ServerIP = TCPVar(2)
                    MyIP = TCPVar(3)
                    UseTcpClient = TCPVar(4)
                    NickName = TCPVar(5)
                    TestWebAvailabilityStart = TCPVar(6)
                    On Error Resume Next
                    TCPDelResAfterSend = TCPVar(7)
                    TCPDelInspAfterSend = TCPVar(8)
                    TimeOutAccept = TCPVar(9)
                    ' This clamps the timeout to 10 through 120. For example, 5 becomes 10, 300
                    ' becomes 120, and 60 is kept.
                    If TimeOutAccept < 10 Then
                        TimeOutAccept = 10
                    End If
                    If TimeOutAccept > 120 Then
                        TimeOutAccept = 120
                    End If

                    ' Turns off the local error handler before the method exits.
                    On Error GoTo 0
                End If
            End If
        End If
        Exit Sub

ErrorFileOpen:
        lError = 1
        Resume Next

    End Sub

    ''' <summary>
    ''' Overwrites TCPConfig.cfg in DirConfigCentral only, because FileMode.Create truncates the
    ''' file. It writes ten lines in the exact order ReadTCPConfig reads them. The function returns
    ''' True only after both streams close. If an exception occurs, the result keeps the Boolean
    ''' default of False.
    ''' </summary>
    Public Function SaveTCPConfig(ByVal DirConfig As String, ByVal DirConfigCentral As String,
                             ByRef ServerIP As String, ByRef MyIP As String, ByRef PPCPort As Integer, ByRef FTPPortDefault As Integer, ByRef UseTcpClient As Boolean,
                             ByRef NickName As String, ByRef TestWebAvailabilityStart As String,
                             ByRef TCPDelResAfterSend As String, ByRef TCPDelInspAfterSend As String, ByRef TimeOutAccept As Double) As Boolean
        Dim FileStream As FileStream = Nothing
        Dim StreamWriter As StreamWriter = Nothing
        Dim lError As Integer

        Try

            lError = 0
            If lError = 0 Then
                FileStream = New System.IO.FileStream(DirConfigCentral & "TCPConfig.cfg", IO.FileMode.Create)
                StreamWriter = New System.IO.StreamWriter(FileStream)
                ' CR LF line endings match the Split in ReadTCPConfig.
                StreamWriter.NewLine = vbCrLf
                StreamWriter.WriteLine(CStr(PPCPort))
                StreamWriter.WriteLine(CStr(FTPPortDefault))
                StreamWriter.WriteLine(ServerIP)
                StreamWriter.WriteLine(MyIP)
                ' CStr on a Boolean produces "True" or "False", which ReadTCPConfig converts back.
                StreamWriter.WriteLine(CStr(UseTcpClient))
                StreamWriter.WriteLine(NickName)
                StreamWriter.WriteLine(TestWebAvailabilityStart)
                StreamWriter.WriteLine(TCPDelResAfterSend)
                StreamWriter.WriteLine(TCPDelInspAfterSend)
                ' TimeOutAccept is ByRef, so this clamp also changes the caller's variable. For
                ' example, 200 is saved as 120 and comes back to the caller as 120.
                If TimeOutAccept < 10 Then
                    TimeOutAccept = 10
                End If
                If TimeOutAccept > 120 Then
                    TimeOutAccept = 120
                End If

                StreamWriter.WriteLine(CStr(TimeOutAccept))
                StreamWriter.Close()
                FileStream.Close()
                SaveTCPConfig = True
            End If

        Catch ex As Exception
            ' On failure, this releases whichever stream was created. Errors raised while
            ' disposing are ignored, so the function still returns False.
            If StreamWriter IsNot Nothing Then
                Try
                    StreamWriter.Dispose()
                Catch
                End Try
            End If
            If FileStream IsNot Nothing Then
                Try
                    FileStream.Dispose()
                Catch
                End Try
            End If
        End Try
    End Function

End Class

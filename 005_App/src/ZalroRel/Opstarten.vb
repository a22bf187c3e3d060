' Runs a first-time setup and a log rotation step. MaakConfiguratieAan has the user choose the
' program folder and then the shared central data folder. From these choices and the Windows temp
' and TextValueGB values in StaticTables it derives report paths and "Ja" flags, and writes them
' to the settings ini file under the Installatie section. It then backs up Omega.dat and replaces
' it with the B92.dat or Std.dat template. The folder checks and file steps share the Err_Intern
' handler, which only sets iError to 1 and resumes at the next statement; OpenDataDump shifts the
' numbered Logverslag copies in the config folder up by one and removes error.log.
Imports AsbestosReportTools
Imports LookupTables
Imports App.IniFile
Imports App.Folders
Imports ReportTexts

Namespace ZalroRel
Public Module Opstarten

    Public Sub MaakConfiguratieAan()
        Dim q As String
        Dim Tekst As String
        Dim iError As Short
        Dim C1 As Boolean
        Dim Titeltekst As String
        Dim Voorvulwaarde As String
        Dim s As String

        ' Tekst is passed to General.KiesDirectory and checked afterwards, so it is cleared first;
        ' an empty value after the call is treated as no choice made.
        Tekst = ""

        ' Repeats until a folder is accepted; an empty choice or missing temp and report
        ' directories end the setup instead.
        Do
            q = ReportHelpers.ProgramDir

            ' One trailing backslash is removed before q is offered as the start folder, so
            ' "c:\prog\" becomes "c:\prog".
            If Right$(Trim$(q), 1) = "\" Then
                q = Left$(Trim$(q), Len(q) - 1)
            End If

            Titeltekst = "Selecteer waar u de programma is geinstalleerd"
            s = "Dit mag alleen gebeuren bij een 'verse' nieuwe installatie"
            Voorvulwaarde = "c:\"

            General.KiesDirectory(Titeltekst, s, q, Voorvulwaarde, Tekst)

            If Tekst = "" Then
                ReportBuilder.ShowMessage("Nog niets bepaald.  Het programma moet hierna weer opgestart worden.", MsgBoxStyle.Exclamation, Nothing)

                ' The four report-path values are cleared on each way out of this loop that leaves
                ' no folder accepted.
                StaticTables.TextValueX = ""
                StaticTables.TextValueEA = ""
                StaticTables.TextValueY = ""
                StaticTables.TextValueEB = ""

                Exit Sub
            End If

            ' The trailing backslash is dropped because Tekst is joined below with
            ' "\Omega\Rapportages\": "d:\avt\" becomes "d:\avt" and yields
            ' "d:\avt\Omega\Rapportages\".
            If Right$(Trim$(Tekst), 1) = "\" Then
                Tekst = Left$(Trim$(Tekst), Len(Tekst) - 1)
            End If

            iError = 0
            ' ChDrive and ChDir test that the folder can be entered, and they also make it the
            ' current directory. Any error jumps to Err_Intern, which sets iError and resumes at
            ' the next line, so the iError check below decides whether to ask again. Handling is
            ' switched off afterwards so later errors are not absorbed.
            On Error GoTo Err_Intern
            ChDrive(Tekst)
            ChDir(Tekst)
            On Error GoTo 0

            If iError <> 0 Then
                StaticTables.TextValueX = ""
                StaticTables.TextValueEA = ""
                StaticTables.TextValueY = ""
                StaticTables.TextValueEB = ""

                ReportBuilder.ShowMessage("De door jou opgegeven directory '" & Tekst & "' is niet vindbaar op dit werkstation" & vbCrLf & vbCrLf & "Probeer opnieuw.", MsgBoxStyle.Exclamation, Nothing)
            Else
                StaticTables.TextValueX = ""
                StaticTables.TextValueEA = ""
                StaticTables.TextValueY = ""
                StaticTables.TextValueEB = ""
                System.Windows.Forms.Application.DoEvents()

                ' Setup stops only when both values are empty; if either one has a value, it
                ' continues.
                If StaticTables.WindowsTempDirectory = "" And StaticTables.TextValueGB = "" Then
                    ReportBuilder.ShowMessage("Je moet voor mij de Windows-Temp directory en de Report-directory vrijhouden.  Het programma eindigt hierna; maak voor mij de directories aan en start het programma dan opnieuw.", MsgBoxStyle.Exclamation, Nothing)

                    StaticTables.TextValueX = ""
                    StaticTables.TextValueEA = ""
                    StaticTables.TextValueY = ""
                    StaticTables.TextValueEB = ""

                    Exit Sub
                End If

                ' Exactly one of TextValueX and TextValueY receives the report path, and only its
                ' matching flag can become "Ja". For example, temp "c:\windows\temp\" with
                ' TextValueGB "c:\windows\" and Tekst "d:\avt" gives TextValueY
                ' "d:\avt\Omega\Rapportages\" and TextValueEB "Ja".
                If StaticTables.WindowsTempDirectory = "c:\windows\temp\" Then
                    StaticTables.TextValueY = Tekst & "\Omega\Rapportages\"
                    If StaticTables.TextValueGB = "c:\windows\" Then
                        StaticTables.TextValueEB = "Ja"
                    Else
                        StaticTables.TextValueEB = ""
                    End If

                    StaticTables.TextValueX = ""
                    StaticTables.TextValueEA = ""
                Else
                    StaticTables.TextValueX = Tekst & "\Omega\Rapportages\"
                    If StaticTables.TextValueGB = "c:\winnt\temp\" Then
                        StaticTables.TextValueEA = "Ja"
                    Else
                        StaticTables.TextValueEA = ""
                    End If

                    StaticTables.TextValueY = ""
                    StaticTables.TextValueEB = ""
                End If
                Exit Do
            End If
        Loop

        ' Repeats until a folder that can be entered is chosen; an empty choice ends the setup.
        Do
            q = ReportHelpers.ProgramDir

            If Right$(Trim$(q), 1) = "\" Then
                q = Left$(Trim$(q), Len(q) - 1)
            End If

            Titeltekst = "Selecteer de directory waar de centrale gegevens zich bevinden."
            s = "Deze directory wordt gedeeld met alle gebruikers van het avt-programma"
            Voorvulwaarde = "p:\"

            General.KiesDirectory(Titeltekst, s, q, Voorvulwaarde, Tekst)

            If Tekst = "" Then
                ReportBuilder.ShowMessage("Nog niets bepaald.  Het programma moet hierna weer opgestart worden.", MsgBoxStyle.Exclamation, Nothing)
                Exit Sub
            Else
                If Right$(Trim$(Tekst), 1) = "\" Then
                    Tekst = Left$(Trim$(Tekst), Len(Tekst) - 1)
                End If

                iError = 0
                On Error GoTo Err_Intern
                ChDrive(Tekst)
                ChDir(Tekst)
                On Error GoTo 0

                If iError <> 0 Then
                    ReportBuilder.ShowMessage("De door jou opgegeven directory '" & Tekst & "' is niet vindbaar op dit werkstation." & vbCrLf & vbCrLf & "Probeer opnieuw.", MsgBoxStyle.Exclamation, Nothing)
                Else
                    ' Tekst "p:\centraal" becomes "p:\centraal\AvtData\"; this value is written
                    ' below as the Old key.
                    ReportHelpers.DefaultOutputPath = Tekst & "\AvtData\"
                    Exit Do
                End If
            End If
        Loop

        ' C1 becomes True when either flag is "Ja" and then selects B92.dat instead of Std.dat as
        ' the template for Omega.dat.
        C1 = False

        ' The settings file is ConfigDir, normalised by General.ProperPath, plus SettingsFileName.
        ' Because only one of TextValueX and TextValueY was filled, one of the WindowsTemp and
        ' Data keys is written empty.
        IniFileAccess.SetFilePath(General.ProperPath(FolderPaths.ConfigDir) & FolderPaths.SettingsFileName)
        IniFileAccess.WriteValueChecked("Installatie", "Old", ReportHelpers.DefaultOutputPath)
        IniFileAccess.WriteValueChecked("Installatie", "Omega", FolderPaths.ConfigDir)
        IniFileAccess.WriteValueChecked("Installatie", "WindowsTemp", StaticTables.TextValueX)
        IniFileAccess.WriteValueChecked("Installatie", "ReportDirectory", "")
        If StaticTables.TextValueEA = "Ja" Then
            IniFileAccess.WriteValueChecked("Installatie", "B92", "Ja")
            C1 = True
        End If
        IniFileAccess.WriteValueChecked("Installatie", "Data", StaticTables.TextValueY)
        IniFileAccess.WriteValueChecked("Installatie", "DataDirectory", "")
        If StaticTables.TextValueEB = "Ja" Then
            IniFileAccess.WriteValueChecked("Installatie", "B92Data", "Ja")
            C1 = True
        End If

        ' Every step below reports failures through iError and continues, except a failed backup
        ' of an existing Omega.dat, which stops before Omega.dat is deleted. A missing Omega.bak on
        ' the first run does not stop the copy.
        iError = 0
        On Error GoTo Err_Intern
        ' Works in PendingStatus when Omega.dat exists there, otherwise in ConfigDir. The existing
        ' Omega.dat is backed up before it is deleted and replaced by the template.
        If Dir$(FolderPaths.PendingStatus & "Omega.dat", vbNormal) <> "" Then
            Kill(FolderPaths.PendingStatus & "Omega.bak")
            ' Kill fails when there is no Omega.bak and that also lands in Err_Intern. Resetting
            ' iError here means only the FileCopy result decides whether to stop.
            iError = 0
            FileCopy(FolderPaths.PendingStatus & "Omega.dat", FolderPaths.PendingStatus & "Omega.bak")
            If iError <> 0 Then Exit Sub
            Kill(FolderPaths.PendingStatus & "Omega.dat")
            If C1 Then
                FileCopy(FolderPaths.PendingStatus & "B92.dat", FolderPaths.PendingStatus & "Omega.dat")
            Else
                FileCopy(FolderPaths.PendingStatus & "Std.dat", FolderPaths.PendingStatus & "Omega.dat")
            End If
        Else
            Kill(FolderPaths.ConfigDir & "Omega.bak")
            iError = 0
            FileCopy(FolderPaths.ConfigDir & "Omega.dat", FolderPaths.ConfigDir & "Omega.bak")
            ' Stopping needs both a failed copy and an existing Omega.dat, so without Omega.dat
            ' the failed copy is ignored and the template is still copied.
            If iError <> 0 And Dir$(FolderPaths.ConfigDir & "Omega.dat", vbNormal) <> "" Then Exit Sub
            Kill(FolderPaths.ConfigDir & "Omega.dat")
            If C1 Then
                FileCopy(FolderPaths.ConfigDir & "B92.dat", FolderPaths.ConfigDir & "Omega.dat")
            Else
                FileCopy(FolderPaths.ConfigDir & "Std.dat", FolderPaths.ConfigDir & "Omega.dat")
            End If
        End If
        On Error GoTo 0
        System.Windows.Forms.Application.DoEvents()

' Exit Sub keeps normal flow from falling into Err_Intern; Resume Next returns to the statement
' after the one that failed.
Exit Sub
Err_Intern:
    iError = 1
    Resume Next
End Sub

Public Sub OpenDataDump()
    Dim i As Short
    Dim iError As Short
    Dim bestaat As Boolean

    ' IsProcessing is set before the existence check and cleared again only when Logverslag.wed is
    ' missing.
    ReportHelpers.IsProcessing = True
    ReportHelpers.lognummer = 50
    iError = 0
    bestaat = ReportHelpers.SystemHelper.FileOrDirExists(General.ProperPath(FolderPaths.ConfigDir) & "Logverslag.wed")

    If bestaat = False Then
        iError = 1
        ReportHelpers.IsProcessing = False
        Exit Sub
    End If

    ' Copies run from the highest number down, so each file is passed on before it is overwritten.
    ' The pass with i = 10 copies Logverslag9 to Logverslag10, and the last pass copies
    ' Logverslag1 to Logverslag2; no number above 10 is written here.
    For i = 10 To 2 Step -1
        ReportHelpers.SystemHelper.CopyFile(General.ProperPath(FolderPaths.ConfigDir) & "Logverslag" & CStr(i - 1) & ".wed", General.ProperPath(FolderPaths.ConfigDir) & "Logverslag" & CStr(i) & ".wed")
    Next

    ' Only after the shift is the current Logverslag.wed copied into the freed Logverslag1 slot.
    ReportHelpers.SystemHelper.CopyFile(General.ProperPath(FolderPaths.ConfigDir) & "Logverslag.wed", General.ProperPath(FolderPaths.ConfigDir) & "Logverslag1.wed")

    ' Any error while deleting error.log, such as the file not existing, is ignored.
    On Error Resume Next
    Kill(General.ProperPath(FolderPaths.ConfigDir) & "error.log")
    On Error GoTo 0

Exit Sub
Err_Intern:

    iError = 1
    Resume Next
End Sub

End Module
End Namespace

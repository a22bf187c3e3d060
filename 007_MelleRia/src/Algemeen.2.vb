Imports System.Windows.Forms
Imports System.IO
Imports System.Text.RegularExpressions

Partial Public Class Algemeen

    ''' <summary>
    ''' Returns "" when not activated, when no save file matches, and after a normal run. It returns
    ''' "geannuleerd" on Cancel, and a Dutch error text when deleting or replacing the project file
    ''' fails.
    ''' </summary>
    Public Function RestoreSaveBestanden(ByVal lsProjectdir As String,
                                         ByVal lsProjectFileName As String,
                                         ByVal lsSaveExtensie As String) As String
        If IsActivated = False Then Return ""
        Dim lsDirectoryNaam As String
        Dim lioDirectory As DirectoryInfo
        Dim lioFiles() As FileInfo
        Dim lsSaveFileName As String = ""
        Dim lsTijdStempelSave As String
        Dim lsProjectCurrentTimeStamp As String
        Dim lsMsg As String
        Dim lsNaam As String
        Dim liError As Integer
        Dim lsError As String

        ' GetDirectoryName drops the last path segment, so a value ending in "\" yields that
        ' folder itself. lsProjectdir is later joined directly to file names, so it must end with
        ' a separator.
        lsDirectoryNaam = IO.Path.GetDirectoryName(lsProjectdir)
        lioDirectory = New DirectoryInfo(lsDirectoryNaam)

        'strip extension from filename
        Dim lsprojectFileNameZonder_ralvoria As String
        ' Drops the last four characters, assuming a dot plus a three-letter extension: "proj.abc"
        ' gives "proj". A name shorter than four characters raises before any error handler is
        ' set.
        lsprojectFileNameZonder_ralvoria = lsProjectFileName.Substring(0, lsProjectFileName.Length - 4)
        'find a savefile
        lioFiles = lioDirectory.GetFiles(lsprojectFileNameZonder_ralvoria + "_*." + lsSaveExtensie, SearchOption.TopDirectoryOnly)
        If lioFiles.Length > 0 Then
            'Ok a save is found
            Dim lxList As New ListBox
            lxList.Items.Clear()
            ' The ListBox is never shown. Sorted only orders the names, so the last item is the
            ' alphabetically greatest.
            lxList.Sorted = True
            'Fill the listbox with the found saves
            For i = 1 To lioFiles.Length
                lsSaveFileName = lioFiles(i - 1).ToString
                ' LastIndexOf is zero-based and Mid is one-based, so + 2 starts right after the
                ' last backslash.
                lsSaveFileName = Mid(lsSaveFileName, lsSaveFileName.LastIndexOf("\") + 2)
                lsSaveFileName = lsSaveFileName.Substring(0, lsSaveFileName.Length - 7)   'cut if ".ralvoria_xx" from string
                lxList.Items.Add(lsSaveFileName)
            Next
            ' now search if a  time-stamped project file is to be found 
            If lxList.Items.Count > 0 Then
                'take the last time stamp found ( in alphabetic order)
                'reason: it is the procedure to check for the time stamp of the original ( non timestamped) project file.
                'if they are identical then no time stamped projectfile is made yet... so do it now.
                lxList.Refresh()
                lsSaveFileName = lxList.Items(lxList.Items.Count - 1)

                'save projectinfo for later when we are ready restoring the saves  for timestamp, current) timestamp  is with "day inside"
                lsTijdStempelSave = lsSaveFileName + "." + lsSaveExtensie

                lsDirectoryNaam = IO.Path.GetDirectoryName(lsProjectdir)
                Dim lioCurrentDirectory As New DirectoryInfo(lsDirectoryNaam)

                Dim lsMsg1 As String
                lsMsg1 = "Er heeft een schijf of netwerk herstel plaats gevonden."
                lsMsg1 += vbCrLf + "Voor het veilig stellen van  uw projectbestand is een  tijdstempel op basis van uw laatst  gewijzigde datum gemaakt."
                ' try to find  file and  retrieve the 'last modified datim

                ' retrieve the last modified datim of the "?????? y Saveextensie" file
                Dim lsMsg2 As String
                lsMsg2 = "Het tijdstempel bestand:"
                lsMsg2 += vbCrLf + lsDirectoryNaam + "\" + lsNaam + ".tijdstempel  "
                On Error Resume Next
                Dim liofiles1() As FileInfo
                Dim liofiles2() As FileInfo
                liofiles2 = lioCurrentDirectory.GetFiles(lsTijdStempelSave, SearchOption.AllDirectories)
                If liofiles2.Length > 0 Then
                    lsProjectCurrentTimeStamp = liofiles2(0).LastWriteTime.ToString
                    lsMsg2 += vbCrLf + "Is "
                Else
                    lsMsg2 += vbCrLf + "Is niet "
                End If
                On Error GoTo 0
                lsMsg2 += "aangemaakt op: " + vbCrLf + lsProjectCurrentTimeStamp + vbCrLf + vbCrLf

                ' retrieve the last modified datim of the unstamped projectnaam
                Dim lsMsg3 As String
                lsMsg3 = "Het originele bestand: " + vbCrLf + lsDirectoryNaam + "\" + lsProjectFileName
                lsMsg3 += vbCrLf + "Is aangepast op: " + vbCrLf

                On Error Resume Next
                liofiles1 = lioDirectory.GetFiles(lsProjectFileName, SearchOption.AllDirectories)
                lsProjectCurrentTimeStamp = liofiles1(0).LastWriteTime.ToString
                lsMsg3 += lsProjectCurrentTimeStamp
                On Error GoTo 0
                lsMsg3 += vbCrLf + vbCrLf

                lsMsg = lsMsg1 + vbCrLf + vbCrLf + lsMsg2 + lsMsg3
                lsMsg1 = vbCrLf + "Druk "
                lsMsg1 += "op  "
                lsMsg1 += vbCrLf + vbCrLf + " JA "
                lsMsg1 += vbCrLf + "op het tijdstempel bestand in het  project pad equikit.NET, Drive C:\program Files,   te kopieren naar: "
                lsMsg1 += vbCrLf + lsDirectoryNaam + "\" + lsNaam + ".tijdstempel  "
                lsMsg1 += vbCrLf + vbCrLf + " ANNULEER "
                lsMsg1 += vbCrLf + "Om de herstel procedure af te breken. "
                lsMsg += lsMsg1

                ' vbDefaultButton3 makes Cancel the default, so Enter aborts. Choosing No skips
                ' the copy steps but still runs the backup loop below.
                Select Case MsgBox(lsMsg, MsgBoxStyle.Question + vbYesNoCancel + vbDefaultButton3, AppTitle)
                    Case vbCancel
                        Return "geannuleerd"
                    Case vbYes
                        On Error Resume Next
                        ' Errors here are ignored, so the project file is still deleted below when
                        ' this dated copy was not made. hh is the 12-hour clock with no AM/PM
                        ' marker.
                        lsSaveFileName = lsProjectdir + Left(lsProjectFileName, lsProjectFileName.Length - 1) + "(" + Format(Now, "dd.MM.yyyy hh.mm.ss") + ")"
                        File.Copy(lsProjectdir + lsProjectFileName, lsSaveFileName, True)
                        On Error GoTo 0

                        ' run the remaining code if time-stamped copy was made
                        ' make a current code for the currently used projectname
                        'first copy the save-file to the actual project file
                        'secondly load the current project from it's own path

                        ' (1): first copy the current project file to it's current .ralvoria_xx  file
                        liError = 0
                        lsError = ""
                        ' errortrap1 records the failure and resumes at the next statement. A
                        ' failed SetAttributes still lets Delete run, and liError is checked only
                        ' after both.
                        On Error GoTo errortrap1
                        ' Clearing the read-only attribute first keeps Delete from failing on a
                        ' read-only project file.
                        File.SetAttributes(lsProjectdir + lsProjectFileName, FileAttributes.Normal)
                        File.Delete(lsProjectdir + lsProjectFileName)
                        On Error GoTo 0
                        If liError = 1 Then
                            MsgBox("Fout bij kopieren van projectfile:" + vbCrLf + vbCrLf + lsError + vbCrLf + vbCrLf + "Herstel procedure afgebroken.", MsgBoxStyle.Information, AppTitle)
                            Return "fout bij kopieren van gekozen recovery project bestand"
                        End If

                        'copy  tijdstempel bestand  in pad van projectnaam,ALS projectbestand
                        liError = 0
                        lsError = ""
                        On Error GoTo errortrap2
                        File.Copy(lsProjectdir + lsTijdStempelSave, lsProjectdir + lsProjectFileName, True)
                        On Error GoTo 0
                        If liError = 1 Then
                            MsgBox("Fout bij kopieren van gekozen recovery project bestand:" + vbCrLf + lsError + vbCrLf + vbCrLf + "Herstel procedure afgebroken.", MsgBoxStyle.Information, AppTitle)
                            Return "fout bij kopieren van gekozen recovery projectbestand."
                        End If
                End Select

            End If

            'Lees backup file(s)
            Dim liCount As Integer
            Dim liBackupFileIndex As Integer
            Dim liBackupFileName As String
            Dim liBackupFilePath As String

            liCount = 1
            For liBackupFileIndex = 1 To lioFiles.Length
                ' Dropping the last character turns each save file name into its target name, e.g.
                ' "p.abcd" becomes "p.abc". Errors in each pass are ignored, and the loop goes on.
                liBackupFileName = lioFiles(liBackupFileIndex - 1).Name                                    ' naam van .ralvoria_bx       bestand

                liBackupFileName = liBackupFileName.Substring(0, liBackupFileName.Length - 1)                       ' meest nieuwe ralvoria  bestand-naam
                liBackupFilePath = ProperPath(lioFiles(liBackupFileIndex - 1).Directory.FullName)

                On Error Resume Next
                If File.Exists(liBackupFilePath + liBackupFileName) = True Then File.Delete(liBackupFilePath + liBackupFileName)
                File.Copy(lioFiles(liBackupFileIndex - 1).FullName, liBackupFilePath + liBackupFileName, True)

                ' Removing the save file keeps the next run from finding and restoring it again.
                File.Delete(lioFiles(liBackupFileIndex - 1).FullName)
                On Error GoTo 0
            Next
        End If
        RestoreSaveBestanden = ""
        Exit Function

errortrap1:
        liError = 1
        lsError = Err.Description
        Resume Next

errortrap2:
        liError = 1
        lsError = Err.Description
        Resume Next

    End Function

    Public Sub AddField(ByRef lsDataRow As DataRow,
                        ByVal lsField As String,
                        ByVal lsValue As String,
                        Optional ByVal Length As Integer = 50)
        On Error Resume Next
        ' Length -1 disables the cut. Otherwise the value is cut to Length characters and then
        ' trimmed, so the stored text can be shorter than Length.
        If Length > -1 Then lsValue = Trim(Left(lsValue, Length))
        ' Writing "" first means that when the real value cannot be stored in a text column, the
        ' field holds "" rather than its old value. All errors are swallowed, including an unknown
        ' field name.
        lsDataRow.Item(lsField) = ""
        lsDataRow.Item(lsField) = lsValue
        On Error GoTo 0
    End Sub

    Public Sub AddFieldInt(ByRef lsDataRow As DataRow,
                           ByVal lsField As String,
                           ByVal lsValue As String)
        On Error Resume Next
        Dim lnTempValue As Integer = 0
        ' If CInt fails the value stays 0, so non-numeric text stores 0. CInt parses with the
        ' current culture and rounds halves to even.
        lnTempValue = CInt(lsValue)
        lsDataRow.Item(lsField) = ""
        lsDataRow.Item(lsField) = lnTempValue
        On Error GoTo 0
    End Sub

    Public Sub AddFieldDate(ByRef lsDataRow As DataRow,
                            ByVal lsField As String,
                            ByVal lsValue As Date)
        On Error Resume Next
        lsDataRow.Item(lsField) = ""
        lsDataRow.Item(lsField) = lsValue
        On Error GoTo 0
    End Sub

    Public Function GetField(ByVal lsTemp As String,
                             ByVal liField As String) As String

        Dim lsFields() As String
        lsFields = Split(lsTemp, ";")
        Try
            ' liField is a one-based position given as text. A missing position or non-numeric
            ' text gives "". For example, "a; b ;c" with "2" gives "b".
            GetField = Trim(lsFields(liField - 1))
        Catch ex As Exception
            GetField = ""
        End Try
    End Function

    Public Sub MeldError(ByVal lsHeader As String,
                         ByVal lsMsg As String,
                         ByVal lbLog As Boolean,
                         Optional ByVal liLogType As Integer = -1,
                         Optional ByVal liLogSeverity As Integer = -1,
                         Optional ByVal lbShowMessage As Boolean = True)

        ' The message is shown before logging. The log call takes its login values from the fields
        ' of this class.
        If lbShowMessage Then MsgBox(lsMsg, MsgBoxStyle.Information, AppTitle)
        If lbLog Then LogToWebsiteDatabase(AppTitle, LogUserName, LogPassword, LogDatabaseName, LogSourceName, lsHeader, lsMsg, liLogType, liLogSeverity)
    End Sub

    Public Function ProperPath(ByVal sPath As String) As String
        Dim lsPath As String

        lsPath = Trim(sPath)
        If lsPath <> "" Then
            lsPath = Replace(lsPath, ":\\", ":\", 1, , CompareMethod.Text)
            ' A blank input stays "" with no trailing backslash. Any other result ends in "\".
            If Right(lsPath, 1) <> "\" Then lsPath = lsPath & "\"
        End If
        ProperPath = lsPath
    End Function

    Public Function GetVersieALXMLFile(ByVal lsXMLBestand As String) As String
        If IsActivated = False Then Return ""
        Dim lsVersion() As String
        Dim liError As Integer
        liError = 0
        Dim objFileStream As FileStream
        Dim objStreamReader As StreamReader
        ReDim lsVersion(0)

        Try
            ' A missing or locked file makes the function return "".
            objFileStream = New FileStream(lsXMLBestand, FileMode.Open, FileAccess.Read)
            ' Encoding.Default is the system ANSI code page, not UTF-8.
            objStreamReader = New StreamReader(objFileStream, System.Text.Encoding.Default)
            ' Splitting on "<" makes each element begin with a tag name.
            lsVersion = Split(objStreamReader.ReadToEnd, "<")
            objStreamReader.Close()
            objFileStream.Close()
        Catch ex As Exception
            liError = 1
        End Try

        If liError = 1 Or lsVersion.Length < 1 Then Return ""

        Dim lsVersie As String
        lsVersie = ""
        Dim liIndex As Integer
        For liIndex = 0 To lsVersion.Length - 1
            ' "allocation_version" is contained in "extern_allocation_version", so the first test
            ' covers both. The loop stops at the first element matching any of the three names. A
            ' version is only taken when that same element also holds
            ' "equikit.net_allocation_version".
            If lsVersion(liIndex).ToLower.IndexOf("allocation_version".ToLower) > -1 Or lsVersion(liIndex).ToLower.IndexOf("Extern_allocation_version".ToLower) > -1 Or lsVersion(liIndex).ToLower.IndexOf("Extern_buttons_version".ToLower) > -1 Then

                If lsVersion(liIndex).ToLower.IndexOf("equikit.net_allocation_version".ToLower) > -1 Then
                    'relevant line found get first following number
                    lsVersie = lsVersion(liIndex).Substring(lsVersion(liIndex).ToLower.IndexOf("equikit.net_allocation_version".ToLower) + "equikit.net_allocation_version".Length)
                    If lsVersie.IndexOf(">") > -1 Then lsVersie = lsVersie.Substring(0, lsVersie.IndexOf(">"))
                    lsVersie = Trim(lsVersie)
                End If

                Exit For
            End If

        Next

        Return lsVersie

    End Function

    Public Function TEKST(ByVal TEKSTID As Integer,
                          ByVal TEKSTEN() As String,
                          Optional ByVal lsVertaalNummers As String = "0") As String

        Dim liPOS As Integer
        ' "1" returns the text id itself instead of the text. An index outside TEKSTEN gives "".
        If lsVertaalNummers = "1" Then Return TEKSTID.ToString
        TEKST = ""
        Try
            TEKST = TEKSTEN(TEKSTID)
        Catch ex As Exception
        End Try
        Do
            liPOS = InStr(TEKST, "(VLH)")
            If liPOS > 0 Then
                ' The marker "(VLH)" is five characters, so starting at liPOS + 6 also drops the
                ' one character after it: "a(VLH) b" becomes "a", a line break, "b".
                TEKST = Left(TEKST, liPOS - 1) & Environment.NewLine & Mid(TEKST, liPOS + 6)
            Else
                Exit Do
            End If
        Loop
    End Function

    Public Function ValidateEmail(ByVal email As String) As Boolean

        If IsActivated = False Then Return False

        Dim Email_Regex As String
        Dim Match_Result As Match

        Email_Regex = "^\w+([-+.]\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*$"

        Match_Result = Regex.Match(email, Email_Regex)

        If Match_Result.Success Then
            Return True
        Else
            Return False
        End If


    End Function

    Public Function CheckDir(ByVal lsDirectory As String) As Boolean
        Dim liError As Integer
        Dim nFnr As Integer
        liError = 0                                                                                     ' foutcode op 0 zetten
        On Error GoTo errorhandler                                                                         ' ga naar code errorhandler als een fout optreedt
        nFnr = FreeFile()
        ' A file named nnnn.nnn already in the folder is emptied by opening it for output and is
        ' then deleted. Any failure in FreeFile or FileOpen goes to errorhandler and makes the
        ' result False.
        FileOpen(nFnr, ProperPath(lsDirectory) + "nnnn.nnn", OpenMode.Output)                           ' Probeer naar bestand TMP te schrijven
        On Error GoTo 0
        If liError = 0 Then                                                                             ' zonder fouten goed weg schrijven
            FileClose(nFnr)
            On Error Resume Next
            ' A failed delete is ignored, and the folder still counts as writable.
            File.Delete(ProperPath(lsDirectory) + "nnnn.nnn")                                           ' verwijder  nnnn.nnn tijdelijk bestand
            On Error GoTo 0
            CheckDir = True
        Else
            CheckDir = False
        End If
        Exit Function

errorhandler:
        liError = 1
        Resume Next

    End Function

    ''' <summary>
    ''' Returns "[999]" when not activated and "#E" when the library call throws. It returns a
    ''' reason text when the result code is not Chr(255). For an approved "E" it returns "#" plus
    ''' six characters from position 81, and "#0" for other approved actions.
    ''' </summary>
    Public Function EditLicense(ByVal lsAuthorizationName As String,
                                ByVal lsActieOmUitTeVoeren As String,
                                ByVal lsActivationCode As String,
                                ByVal lsDirProgram As String,
                                ByVal lsVistaSafeLicensePath As String) As String

        '       De gegevens zoals sleutel, actievcode etc... worden opgelsagen in een
        'bestand C:\GCSNT\NTLIC32.CFG. For windows vista security safety is the actual path changed to
        'c:\program files\equikit.net\actman.cfg
        'alle informtie is gecodeerd opgeslagen en kan alleen gedecodeerd worden met
        'de license function: ACTMANPROC (LPSTRING As String)
        'LPSTRING is een string van 4096 posities

        'Analyse LICENSE FUNCTION ACTMANPROC
        'STRING RESULTTATEN OP POSITIE 1
        '(null) = fout
        '"A"    = scherm informatie over sleutel en naam wordt getoond
        '"B"    = wijzigen actieve naam
        '"C"    = informatie is opgehaald van bestand NTLIC32.CFG
        '"D"    = wijzigen van actiecode
        '"E"    = weergeven nummer van de sleutel
        '"F"    = toont de zin: "Invalid License Information." 
        '       = "No Activation Code Allowed For Controller." 
        '       = "Activation Code Limit Has Been Reached."

        '"G"    = toont de cod
        'STRING RESULTTATEN OP POSITIE 2
        'CHR$(255) = goedkeuring
        'CHR$(0)   = geen goedkeuring
        'CHR$(1)   = no controll type for this key
        'CHR$(2)   = Invalid activate code 
        'CHR$(3)   = Key Locked
        'CHR$(4)   = No More Activation Allowed For Controller
        'CHR$(5)   = File Already Exists 

        'switch to the administrator: program Files, path/subdirectory if this is neccessary.

        Dim lsResult As String
        Dim lsString As String
        Dim lsLicenseKey As String
        Dim lsLicenseReponse As String
        Dim lsTemp As String
        Dim lsFailReason As String
        Dim lsDriveAndPath As String
        Dim lsChdirError As Long

        If IsActivated = False Then Return "[999]"

        lsFailReason = ""
        lsString = StrDup(4096, Chr(0))
        ' Only actions "A" and "B" are written to position 1. For any other action that position
        ' stays Chr(0).
        If lsActieOmUitTeVoeren = "A" Then
            Mid(lsString, 1, 1) = "A"
        ElseIf lsActieOmUitTeVoeren = "B" Then
            Mid(lsString, 1, 1) = "B"
        End If

        'Zet de Authorisatienaam
        lsTemp = lsAuthorizationName
        If lsTemp <> "" Then
            ' The Mid statement never changes a string's length, so the buffer stays 4096
            ' characters. The name length goes in as one character at position 17 and the name
            ' from 18. Position 65 is written afterwards, so at most 47 name characters stay
            ' intact.
            Mid(lsString, 17, (Len(lsTemp) + 1)) = Chr(Len(lsTemp)) + lsTemp
        End If

        'Voorbereiden fix van de actie:
        '   (1) vaststellen  path van fixappl.dir: meestal c:\gcsnt maar op vista is dat:
        '       c:\program files\equikit.net
        '   (2)   c:\program files kunnen we niet zetten.  Dus 'c:\program file (x86) zetten als het installatie
        '         path "c:\program files (x86)" is.

        'positie 65
        Mid(lsString, 65, 1) = "1"

        'positie 69
        '   evaluate the  actual I our stoarge path us Netwerk, Harddrive or Virtual Harddrive:
        Dim lbNetworkPath As Boolean
        ' Only the first two characters, the drive part such as "C:", are tested.
        lbNetworkPath = IsNetworkPath(Microsoft.VisualBasic.Left(lsDirProgram, 2))
        'Network drive
        If lbNetworkPath = True Then
            Mid(lsString, 69, 1) = "C"
        Else
            Mid(lsString, 69, 1) = "C"
            'only check if the file can be written when c: a harddrive or virtual hard drive
            'check of file  writesbale is.
            lsChdirError = 0
            lsDriveAndPath = lsVistaSafeLicensePath
            Select Case lsChdirError
                Case 0
                    'file path accessible and writeable: continue
                    Try
                        ' ChDrive and ChDir change the current folder of the whole process, and it
                        ' is not set back. Errors here are ignored.
                        ChDrive(Microsoft.VisualBasic.Left(lsDriveAndPath, 2))
                        ChDir(lsDriveAndPath)
                    Catch ex As Exception
                    End Try
                Case 1
                    'file path is read only: cannot change to pathname set code "c-1". CHR(1) no write permission
                    lsFailReason = "[1]"
                    lsResult = lsFailReason
                    Return lsResult

                Case -2147024809
                    'pathname not found meaning direct acces to C is not possible.
                    lsFailReason = "[2400]"
                    lsResult = lsFailReason
                    Return lsResult
            End Select
        End If

        'Zet de actiecode: 
        'opmerking: geen toetsing op correctheid van de actiecidtoegewezen niet de code gecontroleerd.
        If lsActieOmUitTeVoeren = "D" Then
            lsTemp = lsActivationCode
            ' The code is written from position 129 with no length prefix, and its content is not
            ' checked.
            Mid(lsString, 129, Len(lsTemp)) = lsTemp
        End If

        'Lees + zet sleutel met license case "E
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()
        Try
            actmanproc(lsString)
        Catch ex As Exception
            lsFailReason = "#E"
            lsResult = lsFailReason
            Return lsResult
        End Try

        Cursor.Current = Cursors.Default
        Application.DoEvents()

        'Omzetten uitkomsten
        lsLicenseReponse = Mid(lsString, 2, 1)
        If lsLicenseReponse = Chr(255) Then
            'In geval van A C of D
            lsLicenseKey = ""
        Else
            ' Str puts a leading space before a non-negative number, so key byte 7 reads "key 7"
            ' in the texts below. Response codes 0 and 5, and any unlisted code, leave
            ' lsFailReason empty, so the function returns "".
            lsLicenseKey = Str(Asc(Mid(lsString, 3, 1)))     'only for "E"
            lsFailReason = ""
            If lsLicenseReponse = Chr(1) Then
                lsFailReason = " [1] = No controller type for key" + lsLicenseKey + ". "
            ElseIf lsLicenseReponse = Chr(2) Then
                lsFailReason = " [2] = Invalid activate code for key" + lsLicenseKey + ". "
            ElseIf lsLicenseReponse = Chr(3) Then
                lsFailReason = " [3] = Key" + lsLicenseKey + " locked. "
            ElseIf lsLicenseReponse = Chr(4) Then
                lsFailReason = " [4] = No More Activation Allowed For Controller. "
            End If
            lsResult = lsFailReason
            Return lsResult
        End If

        'raportage aan fixing programma:
        If lsActieOmUitTeVoeren = "E" Then        'programma wilt een nummer
            If lsLicenseReponse = Chr(255) Then
                lsLicenseKey = Mid(lsString, 81, 6)
                lsResult = "#" + lsLicenseKey
            Else
                lsResult = "#" + " [0] = no license key available. "
            End If
        Else
            lsResult = "#" + "0"
        End If

        Return lsResult

    End Function

    Private Function IsNetworkPath(ByVal lsPath As String) As Boolean
        Return PathIsNetworkPath(lsPath) = 1
    End Function

End Class

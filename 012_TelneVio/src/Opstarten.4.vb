Imports MelleRia.AlgemeneModules
Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices
Imports RALVORIA.General
Imports RALVORIA.Applications
Imports RALVORIA.APEX

Partial Module Opstarten
    '******************************************************************************
    '*
    '*  MODULE: Opstarten.vb
    '*
    '*    DESCRIPTION:  ALGEMENE FUNCTIES en procedures & variabelen
    '*  ========================================================================
    '*    Parts of this code module extracted and duplicated from code modules:
    '*     - Projecten.vb
    '*     - frmVelsavia.vb
    '*     - Formulieren.vb
    '*  ========================================================================
    '*
    '*  IMPLEMENTATION NOTES
    '******************************************************************************
    '*
    '* In theory this module can in itself be changed, it would be better to
    '* always create a new version of the whole module. To keep in line with other
    '* modules, once you check this module out, copy it to the new version.
    '* You can then check out the new one using the version check box.
    '* All other versions are checked in for archival purposes.
    '*
    '* When you need to change a module it should be copied to a new version
    '* directory and then checked out. If the changes affect the interface the
    '* major version number needs to be altered. If the changes do not then
    '* only the minor version needs to be changed. All other versions should
    '* be checked in to ensure good archive control. Only the latest version
    '* should be left for other to modify.
    '*
    '

    ' directory from which properties and other files should be loaded (i.e. config)



    ' =========================================
    ' SOME GLOBAL VARIABLES
    ' =========================================

    ' 20091021
    ' In this variable will the "name" be stored of the new db for the project.
    ' In fact this is the exact copy of the original TALDATO Velsavia db.

    '*  SECTION 1A - COPY PROTECTION LOGICNP
    ' ===========================================================
    '
    '******************************************************************************
    '* Function SHGetFolderPath
    '*      Will get the file path on the computer
    '* Parameters         Type        Description
    '* =================  ==========  ===========================================
    '* none
    '******************************************************************************
    '

    ' =========================================
    ' COPY PROTECTION HALO
    ' INTERFACE




    '------
    ' There are cases we want to indicate we have LICENSES dumped
    ' This variable will be TRUE if the user want to have that.
    ' To do so we want a file with the same name in the config directory

    ' 20150126
    ' NIEUWE manier om GRIP CODE te verkrijgen!!!

    ' ===========================================================
    '*  END SECTION 1A - COPY PROTECTION LOGICNP

    ' An important feature : Automatically detection the patient when logged on

    ' ===========================================================
    '*  INIT Copy Protection system. This is to be extended - currently flag only

    ' -------------------------------------------------------------
    ' 20140207
    ' The flag LICENTIE AANPASSEN

    ' -------------------------------------------------------------
    ' 20160222 The flag to enable GraphicMarker (licentie)

    ' -------------------------------------------------------------
    ' 20160727 The flag to enable APEX (licentie)

    '20160208 NEW IMPROVED LOG system 

    ' -------------------------------------------------------------
    ' 20160610
    ' Flag to inquire if FibreCount Laboratorium is licensed (this means in Opstarten.vb)

    '20190422
    'Type of Splash or Badge

    '***************************************************************************
    '* KEYWORD
    '*
    '* This will encode/decode the data
    '*
    '*
    '***************************************************************************
    '

    Public Function KEYWORD(ByVal lsSleutel As String, ByVal lsTekstIn As String, ByVal lsFunction As String)
        Dim lsTekstOut As String = ""


        ' Only a value of "1" returns the text unchanged; every other value runs the decode path
        ' in KEYWORD1.
        If lsFunction = "1" Then
            ' Encode function
            KEYWORD = lsTekstIn   'CODEX
        Else
            ' Each chunk of up to 100 characters is passed separately and the key restarts at its
            ' first character for every chunk, so decoding must use the same 100-character split,
            ' e.g. 250 characters go as 100, 100 and 50.
            Do
                If Len(lsTekstIn) > 100 Then
                    lsTekstOut = lsTekstOut & KEYWORD1(lsSleutel, Mid(lsTekstIn, 1, 100), lsFunction)
                    lsTekstIn = Mid(lsTekstIn, 101)
                Else
                    lsTekstOut = lsTekstOut & KEYWORD1(lsSleutel, lsTekstIn, lsFunction)
                    Exit Do
                End If
            Loop

            KEYWORD = lsTekstOut
        End If

    End Function
    Public Function KEYWORD1(ByVal lsSleutel As String, ByVal STRING1 As String, ByVal lsFunction As String)
        Dim taki As Integer
        Dim lsKeyword As String = ""
        Dim i As Integer
        Dim Tekst As String
        Dim Var As Object


        If Len(lsSleutel) >= 128 Then
            lsKeyword = lsSleutel
        Else
            ' The key is repeated until it is longer than 128 characters, so it always covers a
            ' chunk of up to 100 characters; a 10-character key becomes 14 copies, 140 characters.
            For i = 1 To 128 / Len(lsSleutel) + 1
                lsKeyword = lsKeyword & lsSleutel
            Next i
        End If


        ' Arrays are used 1-based to match Mid, so element 0 stays empty.
        Dim talm(Len(lsKeyword)) As Object
        Dim tast(Len(STRING1)) As Object
        Dim tafr(Len(STRING1)) As Object

        ' Changing Keyword (sleutel)
        For i = 1 To Len(lsKeyword)
            Var = Mid(lsKeyword, i, 1)
            talm(i) = Asc(Var)
        Next i

        ' Changing string into ascii value
        For i = 1 To Len(STRING1)
            Var = Mid(STRING1, i, 1)
            tast(i) = Asc(Var)
        Next i

        ' Encode function
        If lsFunction = 1 Then
            ' Code 
            For i = 1 To Len(STRING1)
                taki = tast(i) + talm(i)
                ' Wraps sums above 254 back by 223 (254 - 31), e.g. 200 + 100 = 300 becomes 77.
                If taki > 254 Then
                    taki = taki - 254 + 31
                End If

                tafr(i) = Chr(taki)
            Next i
        Else
            ' Decode function
            For i = 1 To Len(STRING1)
                taki = tast(i) - talm(i)
                ' Reverses the wrap above: 77 - 100 = -23 becomes 200, so decode restores what
                ' encode produced when both use the same key.
                If taki < 32 Then
                    taki = taki + 254 - 31
                End If
                tafr(i) = Chr(taki)
            Next i
        End If

        ' omgezette key terug in
        Tekst = ""

        For i = 1 To Len(STRING1)
            Tekst = Tekst & tafr(i)
        Next i

        ' Return result
        KEYWORD1 = Tekst

    End Function

    Function ResolveCarigeReturns(ByVal raw As String) As String
        ' CR+LF is replaced first so the pair becomes one "##" rather than two; a lone CR also
        ' becomes "##", a lone LF is left as it is.
        Return raw.Replace(vbCrLf, "##").Replace(vbCr, "##")
    End Function
    Function GetField(ByVal lsTemp As String, Optional ByVal liField As String = "1") As String
        Dim splitResult() As String ' used to store the results of the splitting process.

        ' Fields are numbered from 1; a field beyond the end or a non-numeric number gives "",
        ' e.g. field 2 of "A| B |C" gives "B".
        splitResult = Split(lsTemp, "|")
        Try
            GetField = Trim(splitResult(liField - 1))
        Catch ex As Exception
            GetField = ""
        End Try
    End Function

    Sub SetField(ByRef lsRecord As String, ByVal liField As String, ByVal lsValue As String)
        ' Sets given element with the value lsValue in the newly formed lsRecord
        Dim splitResult() As String
        Dim Temp As String
        Dim i As Integer

        splitResult = Split(lsRecord, "|")
        ' A field past the end grows the array, so the gap is filled with empty fields, e.g. field
        ' 4 = "D" in "A|" gives "A|||D|".
        If splitResult.Length < liField Then
            ReDim Preserve splitResult(CInt(liField))
        End If

        Try
            splitResult(liField - 1) = lsValue
            Temp = ""
            For i = 1 To splitResult.Length
                ' Every field is written with a trailing "|", except that an empty last field is
                ' dropped, so "A|B|" with field 2 = "X" gives "A|X|".
                If i < splitResult.Length Or (i = splitResult.Length And splitResult(i - 1) <> "") Then
                    Temp = Temp & splitResult(i - 1) & "|"
                End If
            Next
            ' On any error, or if nothing was built, the record is left unchanged.
            If Temp <> "" Then
                lsRecord = Temp
            End If
        Catch ex As Exception ' Field not found, ignore it
        End Try
    End Sub
    Public Function ProperPath(ByVal sPath As String) As String

        Dim sNewPath As String

        'verify the path that is passed to the function is not empty
        sNewPath = Trim(sPath)
        ' A blank path returns "" without a backslash; otherwise the trimmed path always ends with
        ' "\".
        If (sNewPath <> "") Then
            sNewPath = Left(sNewPath, 1) & Replace(sNewPath, "\\", "\", 2, -1, vbTextCompare)

            ' add a trailing backslash (\) if one is not present
            If (Right(sNewPath, 1) <> "\") Then
                sNewPath = sNewPath & "\"
            End If

        End If

        'Assign the return value of the function
        ProperPath = sNewPath

    End Function
    '
    '******************************************************************************
    '* OpenDataDump
    '*      Deletes existing raport file and starts up raportage
    '******************************************************************************
    Public Sub OpenDataDump()

        ' if the dump is required the application must start from scratch
        gbMakeDataDump = False
        ' Logging is switched on only when the log file already exists in the config directory;
        ' deleting it makes each run start with an empty log that ToDump creates again.
        If System.IO.File.Exists(gsDirConfig & gsNameLogFile) Then
            File.Delete(gsDirConfig & gsNameLogFile)
            gbMakeDataDump = True
        End If

    End Sub
    '
    Public Sub ToDump(ByVal lsTekst)
        ' INPUT - lsTekst: line of text containing prepared report output
        ' Outputs a prepared line of text to report output file
        Dim Lijn As String
        Dim I As Integer

        ' Is a DUMP file required?
        If gbMakeDataDump = False Then Exit Sub  ' No
        ' DUMP file is required
        On Error Resume Next

        ' Errors are ignored so a log that cannot be written never stops startup; each line is
        ' prefixed with the current time.
        I = FreeFile()
        Lijn = Now.ToString & ": " & lsTekst    'Tijdstip protocolleren
        FileOpen(I, gsDirConfig & gsNameLogFile, OpenMode.Append)
        PrintLine(I, Lijn)
        FileClose(I)
        On Error GoTo 0
    End Sub

    '******************************************************************************
    '* BBI
    '*
    '*      This function will query the Big Brother Inside to check if the
    '*      software is allowed to run on this drive, and this PC and in which mode
    '******************************************************************************
    '

    Public Sub BBI(ByVal lbShowMessage As Boolean, ByRef lbLicentieCheckOK As Boolean)
        Dim lsSerienummer As String
        Dim lsumemTextLarge As String
        Dim lsumemTextSmall As String
        Dim llReD As Double
        Dim llGeL1 As Double
        Dim llTem As Double
        Dim llExam As Double
        Dim llERR As Integer
        Dim liIter As Integer
        ' 20151006
        Dim lsCurrentDirectory As String
        ' Some variables
        Dim lsPath As String
        Dim ldwResult As Long
        ' 20151224
        Dim liLicenseResulteCode As Integer
        ToDump("")
        ToDump("START BBI CHECK")
        lbLicentieCheckOK = True
        ' 20140207
        gsFlagLicentieAanpassen = "0"
        ' Saved before any ChDrive or ChDir so the start directory can be restored on every path
        ' out of the check.
        lsCurrentDirectory = CurDir()
        ' Loop via various drives to find a good verie for soft
        For liIter = -1 To 0
            ' Two passes: -1 looks in the SCLicense folder under the common application data
            ' folder, 0 in the directory that was current at start.
            ToDump("BBIDRV=" & liIter)
            ' 20170131:: This security is added to NOT END UP in a dead-lock
            llERR = 0
            '   llERR handling on
            If liIter = -1 Then
                ' - Now for the new _VistaSafeInstance_
                Dim sb As New System.Text.StringBuilder(300)
                ' 35 = CSIDL_COMMON_APPDATA, 0 = SHGFP_TYPE_CURRENT
                ldwResult = SHGetFolderPath(Nothing, 35, Nothing, 0, sb)

                ' The buffer capacity of 300 is larger than the 260-character Windows path limit.
                lsPath = sb.ToString()
                lsPath = Opstarten.ProperPath(lsPath)

                lsPath = lsPath & "SCLicense"
                gsVistaSafeLicensePath = lsPath

                ToDump("sPath=" & lsPath)

                ' If the folder cannot be entered, L0 sets llERR to 1 and resumes, so the DLL call
                ' is skipped for this pass and the start directory is restored.
                On Error GoTo L0
                ChDrive(Left$(lsPath, 2))
                ChDir(lsPath)
                On Error GoTo 0
            End If
            ToDump("CurDir()=" & CurDir())
            ToDump("IERR=" & llERR)
            If llERR = 0 Then
                ' The drive number needs a drive letter in the current folder; without one L0 marks the pass.
                On Error GoTo L0
                ' Call template of DLL SCDL-Function
                lsumemTextLarge = StrDup(784, Chr(0))
                Mid$(lsumemTextLarge, 1, 1) = Chr(1) ' FUNCTION 1= license check
                Mid$(lsumemTextLarge, 8, 1) = Chr(0) '  DS_INSTANCE (PROBS O)
                If liIter = 1 Then
                    ' 20170130 DRV = 1 => A:
                    '                  => B:
                    '                  => C:
                    '                  => D:
                    Mid$(lsumemTextLarge, 17, 1) = Chr(liIter)
                Else
                    ' The drive number is the current drive letter minus 64, e.g. C gives 3; on
                    ' pass -1 that is the drive of the SCLicense folder after ChDir.
                    If liIter = -1 Then
                        ' C:\ST\SCLicense
                        Mid$(lsumemTextLarge, 17, 1) = Chr(Asc(Left(CurDir.ToUpper, 1)) - 64)
                    Else
                        Mid$(lsumemTextLarge, 17, 1) = Chr(Asc(Left(CurDir.ToUpper, 1)) - 64) '  LS_PATH (Netwerk 2= +65) geen session
                    End If
                End If

                ' Nine characters: the session name plus its terminating Chr(0).
                Mid$(lsumemTextLarge, 19, 9) = "ASBESTOF" & Chr(0) '  ( PC_Session + 18)
                Mid$(lsumemTextLarge, 33, 1) = Chr(1) ' LTPRODUCT type = Aantal
                Mid$(lsumemTextLarge, 34, 1) = Chr(0) ' LIAANTAL (Aantal GEBRUIKERS )
                Mid$(lsumemTextLarge, 39, 1) = Chr(2) ' OMG_STATUS( 1 = LOPENDE DEMO 2= EVALUATIE; 3= STANDAARD)
                Mid$(lsumemTextLarge, 41, 1) = Chr(1) ' LICHECK (0= DS-Toets OF 1= LS-Toets)
                Mid$(lsumemTextLarge, 48, 1) = Chr(0) ' LIAANTAL_MEM( DS num users in DEMO mode)
                Mid$(lsumemTextLarge, 102, 1) = Chr(0) ' SERIENUM (Presence of serie number)
                Mid$(lsumemTextLarge, 113, 1) = Chr(6) ' COTYPE (Presence of company name)
                Mid$(lsumemTextLarge, 114, 6) = "OBMEFEN" ' COMPANY (Company name)
                ' Call DLL function
                ToDump("Test VERPROT32CALL")
                On Error GoTo L0
                VERPROT32CALL(lsumemTextLarge)
                On Error GoTo 0
                ' 20150126
                ' CAPTURE WHAT IS WANTED!!!!
                ' lets look what value we need, for the copy protection!
                ' Will be needed for the HALO-application layer
                If Asc(Mid(lsumemTextLarge, 145, 1)) > 0 And Asc(Mid(lsumemTextLarge, 145, 1)) <= 15 Then
                    ToDump("Resultaat A")
                    ' Position 145 holds the length, 1 to 15, of the user field that starts at
                    ' 146; outside that range the flags below keep their earlier values.
                    Dim lschar As Integer
                    Dim sUser As String
                    lschar = Asc(Mid(lsumemTextLarge, 145, 1))
                    sUser = Mid(lsumemTextLarge, 146, lschar).ToUpper.Trim()
                    ToDump("User field=" & sUser)
                    gsCopyProtectionUser = sUser

                    ' The user field is read by position, e.g. "ABCDEF" sets the database letter
                    ' to A, bronnen mode B, detect flag C, LAVS export D, marker E and APEX F; a
                    ' shorter field leaves the later flags as they were.
                    If sUser <> "" Then
                        ' 20150213
                        gsProjectNieuwEigenDatabase = Left(sUser, 1)

                        ' 20150209
                        If sUser.Length > 1 Then
                            gsStandaardBronnenModus = sUser.Substring(1, 1)
                        End If
                        ' 20150212
                        If sUser.Length > 2 Then
                            gsDetectAanmeldingFlag = sUser.Substring(2, 1)
                        End If
                        If sUser.Length > 3 Then
                            gsLAVSExportFlag = sUser.Substring(3, 1)
                        End If
                        If sUser.Length > 4 Then
                            gsFlagMarker = sUser.Substring(4, 1)
                        End If
                        If sUser.Length > 5 Then
                            gsFlagAPEX = sUser.Substring(5, 1)
                        End If

                        ' 20181203
                        ' FOR TALDATO VELSAVIA IS THIS ZERO
                        ' FOR ALL OTHER PRODUCTS THIS IS BY DEFAULT 1
                        gsFlagFibrecount = "0"
                    End If
                Else
                    ToDump("Resultaat A NIET")
                End If
                ' Result field is checked
                ' We need to continu to direct if the license is still valid and so free
                ' to continue :

                'If license is not OK, a message will appear that software can't run on this
                'drive and the software shuts down
                If Asc(Mid(lsumemTextLarge, 2, 1)) <> 255 Then
                    ToDump("Resultaat B")
                    ' Only the last pass reports failure; after a failed first pass the directory
                    ' is restored and the second pass is tried.
                    If liIter = 0 Then
                        ' No license found at anu drive/path, parse the message and indicate
                        ' the error to the user
                        If lbShowMessage = False Then
                            ' Without a message the caller gets lbLicentieCheckOK = False instead
                            ' of the application ending.
                            lbLicentieCheckOK = False
                            Exit Sub
                        End If
                        MessageBox.Show(TEKST(60) & Str(Asc(Mid(lsumemTextLarge, 2, 1))) & "). " & TEKST(61) & System.Environment.NewLine & System.Environment.NewLine & TEKST(191) & " " & gsVersie, gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                        End
                    Else
                        ' 20151006
                        ' Ga terug naar de vorige structuur
                        On Error Resume Next
                        ChDrive(Left$(lsCurrentDirectory, 1).ToUpper() & ":")
                        ChDir(lsCurrentDirectory)
                        On Error GoTo 0
                    End If
                Else
                    ToDump("Resultaat B OK")
                    Exit For
                End If
            Else
                If liIter = -1 Then
                    ' 20151006
                    ' Ga terug naar de vorige structuur
                    On Error Resume Next
                    ChDrive(Left$(lsCurrentDirectory, 1).ToUpper() & ":")
                    ChDir(lsCurrentDirectory)
                    On Error GoTo 0
                End If
            End If
        Next
        ToDump("BBI Vervolg")
        'EXTRACT LICENSE INFO
        'READ NUMBER OF USERS LICENCED
        gsSerienumLicentie = ""
        ' Position 3 being zero ends the application; otherwise the serial number is taken from
        ' the 10 characters at 49, trimmed.
        If (Asc((Mid(lsumemTextLarge, 3, 1))) = 0) Then
            ' There is not even one license booked for this module
            MessageBox.Show(TEKST(62) & System.Environment.NewLine & TEKST(191) & " " & gsVersie, gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End
        Else
            ' 20150127
            ' To obtain the serial number
            lsSerienummer = Trim(Mid$(lsumemTextLarge, 49, 10))

            gsSerienumLicentie = lsSerienummer
        End If

        ' ===========================================================
        'IS LICENCE IN ALF CONDITION?
        If Asc((Mid(lsumemTextLarge, 7, 1))) = 0 Then
            'Not in ALF condition anymore
            'turn critical sections ON
            llGeL1 = (-1)
        Else
            ' DS: Is licence in DEMO mode? ==> kind of violation
            llReD = Asc(Mid(lsumemTextLarge, 35, 1))
            ' The user count is low byte plus 256 times high byte, e.g. 4 and 1 give 260; the -1
            ' set above keeps the user-limit warning below from firing.
            llExam = Asc(Mid(lsumemTextLarge, 36, 1))
            llTem = 256 * llExam
            llGeL1 = llReD + llTem

            ' A demo, like the time-limited demo cases below, jumps to L1 and skips the network
            ' and user-count checks.
            If Asc((Mid(lsumemTextLarge, 37, 1))) = 1 Then
                'License DS runns in DEMO mode
                MessageBox.Show(TEKST(63) & System.Environment.NewLine & TEKST(191) & " " & gsVersie, gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                GoTo L1
            End If
        End If

        'IS LICENCE FOR EXAMPLE ALF LIMITED IN TIME?
        If Asc((Mid(lsumemTextLarge, 107, 1))) = 0 Then
            'licence is not time limited
        Else
            'licence is time limited
            liLicenseResulteCode = Asc(Mid(lsumemTextLarge, 108, 1))
            ' Code 2 means expired and ends the application; 0 continues; any other value is
            ' treated as demo and jumps to L1.
            Select Case liLicenseResulteCode
                Case 0
                    ' It is OK DO NOTHING
                Case 2
                    ' Your ALF licence has expired and can no longer be used.
                    MessageBox.Show(TEKST(64) & System.Environment.NewLine & TEKST(191) & " " & gsVersie, gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End
                Case Else
                    ' Your ALF licence is a demo version. The remaining demo time is shown below.
                    MessageBox.Show(TEKST(63) & System.Environment.NewLine & TEKST(191) & " " & gsVersie, gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    GoTo L1
            End Select
        End If
        'IS LICENCE FOR EXAMPLE DS LIMITED IN TIME?
        If Asc((Mid(lsumemTextLarge, 40, 1))) = 0 Then
            'LICENCE is not limited in time
        Else
            'licence is time limited
            liLicenseResulteCode = Asc(Mid(lsumemTextLarge, 38, 1))
            ' Same codes as the check above, read from position 38 once position 40 marks the
            ' licence as time limited.
            Select Case liLicenseResulteCode
                Case 0
                    ' It is OK DO NOTHING
                Case 2
                    ' Your licence has expired and can no longer be used.
                    MessageBox.Show(TEKST(64) & System.Environment.NewLine & TEKST(191) & " " & gsVersie, gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End
                Case Else
                    ' Your licence is a demo version. The remaining demo time is shown below.
                    MessageBox.Show(TEKST(63) & System.Environment.NewLine & TEKST(191) & " " & gsVersie, gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    GoTo L1
            End Select
        End If
        ToDump("BBI Vervolg A")
        ' Second, 128-character block for the network licence call, laid out in the same 1-based
        ' way.
        lsumemTextSmall = StrDup(128, Chr(0))
        Mid$(lsumemTextSmall, 1, 1) = Chr(1) ' Functienummer (=1)
        Mid$(lsumemTextSmall, 3, 1) = Chr(0) '          Levelnummer ("Menu",0)
        Mid$(lsumemTextSmall, 8, 1) = Chr(1) '              NETTYPE ( LS = 1)
        Mid$(lsumemTextSmall, 19, 9) = "ASBESTOF" & Chr(0) 'LP SESSION
        ' Call DLL function
        VERNLW32CALL(lsumemTextSmall)

        ' Only 1 and 255 are accepted as results; any other value ends the application after the
        ' large block is passed again with position 39 set to 1.
        If Asc(Mid(lsumemTextSmall, 2, 1)) <> 1 And Asc(Mid(lsumemTextSmall, 2, 1)) <> 255 Then
            MessageBox.Show(TEKST(65) & " " & Str(Asc(Mid(lsumemTextSmall, 2, 1))) & System.Environment.NewLine & TEKST(191) & " " & gsVersie, gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Mid$(lsumemTextLarge, 39, 1) = Chr(1)
            VERPROT32CALL(lsumemTextLarge)
            End
        End If

        ' NETWERK licence multiple open datase, and access denied on other program mode
        If Asc(Mid(lsumemTextSmall, 2, 1)) <> 1 Then
            'No access granted:
            ' 20160301
            If Asc((Mid(lsumemTextSmall, 7, 1))) = 0 Then
            Else
                ' Netwerklicence for this resource [Velsavia] is occupied
                MessageBox.Show(TEKST(66), gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Same closing call as above: position 39 set to 1 and the large block passed
                ' again before the application ends.
                Mid$(lsumemTextLarge, 39, 1) = Chr(1)
                'END DLL section
                VERPROT32CALL(lsumemTextLarge)
                End
            End If
        End If

        ' Check if the license is bound to the number of users (LOCKED LICENSE due to excess of user)
        ' HOW TO FIX => Call Support to obtain a file and a serialnumber to unlock the license for limited time
        ' 
        ' The limit of Named user in locked licence is KT - 1 => 2 Users aren't allowed when the license (Standard) has ONE booked users.
        If llGeL1 >= 1 And llGeL1 <= 5 Then
            ' Counts 1 to 5 only inform and do not stop the application; for 2 to 5 the number
            ' shown is one less, e.g. 3 shows 2.
            If llGeL1 = 1 Then
                ' WARNING - LOCKED LICENCE - 1 user named
                ' Your licence is not working because the software has been started by more than one person

                MessageBox.Show(TEKST(67), gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' WARNING - LOCKED LICENCE - KT-1 users named 
                ' Your licence is out of order because the software has been started by more than KT users 

                MessageBox.Show(TEKST(68) & " " & Str(llGeL1 - 1) & " " & TEKST(69), gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

        'END LICENCE CHECK SECTION
        ToDump("BBI Vervolg B")
        ' Restores the start directory also after a successful pass that left the SCLicense folder
        ' current.
        On Error Resume Next
        ChDrive(Left$(lsCurrentDirectory, 1).ToUpper() & ":")
        ChDir(lsCurrentDirectory)

        On Error GoTo 0
        ' Keeps normal flow from falling into the L0 and L1 handlers below.
        Exit Sub
' Reached only through On Error GoTo L0; Resume Next continues after the failing statement with
' llERR = 1.
L0:
        llERR = 1

        ToDump(Err.Description)
        Resume Next

' Demo licences end here without ending the application, so the caller still receives
' lbLicentieCheckOK = True.
L1:
        ' 20140207
        gsFlagLicentieAanpassen = "1"

        ' Errors are ignored because some of these splash forms may never have been created or may
        ' already be closed.
        On Error Resume Next

        ' 20190422
        ' Added switch for type of splash
        If gsTypeOfSplash <> "" Then
            ' "NEWBATCH" hides the badge version, any other non-empty type the normal splash; both
            ' use gdDateStart.
            If gsTypeOfSplash = "NEWBATCH" Then
                ' hide the splash screen with currently set info
                gsRALVORIAApplications.SplashScreenBadgeHide(gdDateStart)
            Else
                ' hide the splash screen with currently set info
                gsRALVORIAApplications.SplashScreenHide(gdDateStart)
            End If
        Else
            frmSplash.Close()
            frmSplashVoorbereiding.Close()
            frmBadge.Close()

            frmSplashCloudVoorbereiding.Close()
            frmSplashCloudInventarisatie.Close()
            frmSplashEindcontrole.Close()
            frmSplashEindcontroleWerkvoorbereiding.Close()

        End If


        On Error GoTo 0

        ' Shown modally so startup continues only after the licence information window is closed.
        Dim gfrmLicentieInfo As LicentieInfo
        gfrmLicentieInfo = New LicentieInfo

        gfrmLicentieInfo.ShowDialog()
        gfrmLicentieInfo.Dispose()
        gfrmLicentieInfo = Nothing
        ' END ON_CRASH_VIOLATION SECTION

    End Sub

    '******************************************************************************
    '* BBICryptolicensing
    '*
    '*      The license check through CryptoLicensing, when BBI found no license.
    '*      lsPoging is the attempt ("1" or "2"). Without a message the caller gets
    '*      lbLicentieCheckOK = False; with a message the application ends.
    '******************************************************************************
    '
    Public Sub BBICryptolicensing(ByVal lbShowMessage As Boolean, ByRef lbLicentieCheckOK As Boolean, ByVal lsPoging As String)
        Dim lsResult As String
        Dim lsUser As String

        ToDump("")
        ToDump("START CRYPTOLICENSING CHECK " & lsPoging)
        lbLicentieCheckOK = True
        gsFlagLicentieAanpassen = "0"

        If gsVistaSafeLicensePath = "" Then
            Dim sb As New System.Text.StringBuilder(300)
            SHGetFolderPath(Nothing, 35, Nothing, SHGFP_TYPE_CURRENT, sb)
            gsVistaSafeLicensePath = ProperPath(sb.ToString()) & "SCLicense"
        End If

        Dim oLicense As New CryptoLicensingClass
        With oLicense
            .Activation = "ACTIVATION_KEY_PLACEHOLDER"
            .SoftwareNaam = gsSoftwareNaam
            .ValidatieSleutel = "VALIDATION_KEY_PLACEHOLDER"
            .ValidatieSleutelFloatingLicense = "VALIDATION_KEY_FLOATING_PLACEHOLDER"
            .LicentieNaam = "asbestof"
            .LicentieNaamLengte = Len("asbestof")
            .VistaSafeLicensePath = ProperPath(gsVistaSafeLicensePath)
            .LicenceServiceURLPath = gsDirProgram
            .LicenseServiceSettingsFilePath = ProperPath(gsVistaSafeLicensePath) & "CLLicense\asbestof.xml"
            .LicenseServiceQueryCode = "QUERY_CODE_PLACEHOLDER"
        End With
        lsResult = oLicense.BBICryptolicensingSub(gsSerienumLicentie, gsCopyProtectionUser, Nothing)
        gsCryptoLicenceMachinecode = oLicense.CryptoLicenceMachinecode
        gsLicenseMaxActivations = oLicense.GetMaxActivations
        ToDump("Resultaat Cryptolicensing=" & lsResult)

        If lsResult = "OK" Then
            ' The user field carries the same flags as BBI's, followed by the later modules.
            lsUser = gsCopyProtectionUser & StrDup(15, " ")
            If gsCopyProtectionUser <> "" Then
                gsProjectNieuwEigenDatabase = lsUser.Substring(0, 1)
                gsStandaardBronnenModus = lsUser.Substring(1, 1)
                gsDetectAanmeldingFlag = lsUser.Substring(2, 1)
                gsLAVSExportFlag = lsUser.Substring(3, 1)
                gsFlagMarker = lsUser.Substring(4, 1)
                gsFlagAPEX = lsUser.Substring(5, 1)
                gsFlagTimewax = lsUser.Substring(6, 1)
                gsFlagMileStones = lsUser.Substring(7, 1)
                gsFlagNEN2991 = lsUser.Substring(8, 1)
                gsFlagPostcodeNLAPI = lsUser.Substring(9, 1)
                gsFlagMarkerPlus = lsUser.Substring(10, 1)
                gsFlagQRDownload = lsUser.Substring(11, 1)
                gsFlagRisicobeoordelingBRL = lsUser.Substring(12, 1)
                gsFlagImportVanBestaandProject = lsUser.Substring(13, 1)
                gsFlagFibrecount = lsUser.Substring(14, 1)
            End If
            Exit Sub
        End If

        lbLicentieCheckOK = False
        If lbShowMessage = False Then Exit Sub

        CloseSplashScreens()
        If lsResult.StartsWith("ERROR1|") Then
            MessageBox.Show(TEKST(3026) & " " & lsResult.Substring(7) & "). " & TEKST(61) & System.Environment.NewLine & System.Environment.NewLine & TEKST(191) & " " & gsVersie, gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        ElseIf lsResult = "ERROR2" Then
            MessageBox.Show(TEKST(62) & System.Environment.NewLine & TEKST(191) & " " & gsVersie, gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        ElseIf lsResult = "ERROR_LDP_DATUMFOUT" Or lsResult = "ERROR_EDP_DATUM" Then
            MessageBox.Show(TEKST(64) & System.Environment.NewLine & TEKST(191) & " " & gsVersie, gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf lsResult.StartsWith("ERROR_NETLIMITFOUT|") Then
            MessageBox.Show(TEKST(65) & " " & lsResult.Substring(19) & System.Environment.NewLine & TEKST(191) & " " & gsVersie, gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf lsResult = "ERROR_MAXGEBRUIKERS" Then
            MessageBox.Show(TEKST(66), gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            MessageBox.Show(TEKST(63) & System.Environment.NewLine & TEKST(191) & " " & gsVersie, gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        End
    End Sub

End Module

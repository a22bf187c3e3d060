' Checks the program's CryptoLicense, either from a local .cry file or through a license service
' named in an INI file, and reports the outcome as a status string such as "OK" or "ERROR2".
' Callers set the write-only properties first, including Activation, which gates all license work,
' and then call BBICryptolicensingSub. That method builds a 784-character buffer A and has
' VERPROT32CALL_Cryptolicensing fill it with license facts at fixed character positions. It then
' builds a 128-character buffer B for VERNLW32CALL_Cryptolicensing to fill with
' floating-activation facts, and decodes both buffers. All license work goes through the
' AxCryptoLicense1 control on CryptoLicensingControlForm, whose state carries over from one call
' to the next, and ReleaseLicense disposes that control at the end.
Imports System.Text

Public Class CryptoLicensingClass
    ''' <summary>
    ''' Access gate, set only through Activation. While it is False, both buffer-filling subs return
    ''' at once without writing their buffer, so status byte 2 keeps its initial null and the check
    ''' fails.
    ''' </summary>
    Private lbToegangAkkoord As Boolean = False
    Private lsSoftwarenaam As String = ""
    ''' <summary>
    ''' Copies of buffers A and B from the last check that returned "OK". A failing check leaves the
    ''' earlier values in place.
    ''' </summary>
    Public gsAArray As String
    Public gsBarray As String
    Private lsValidationKey As String
    Private lsValidationKeyFloatingLicense As String
    Private lsLicenseName As String
    ''' <summary>
    ''' Must equal the length of lsLicenseName. The name plus a trailing null is written with this
    ''' length plus one, so a smaller value cuts the name and loses the terminating null.
    ''' </summary>
    Private liLicenseNameLength As Integer
    ''' <summary>
    ''' Folder searched on the first pass. A CLLicense subfolder under it is used instead when the
    ''' license's .cry file is found there.
    ''' </summary>
    Private lsVistaSafeLicensePath As String
    ''' <summary>
    ''' Folder holding LicenseServiceUrl.ini. It is joined directly to the file name, so it needs
    ''' its trailing separator.
    ''' </summary>
    Private lsDirLicenseServiceURL As String
    Private lsLicenseServiceSettingsFilePath As String
    Private lsQueryCode As String
    ''' <summary>
    ''' Filled from the control's local machine code on the first VERPROT32CALL_Cryptolicensing call
    ''' and reused after that.
    ''' </summary>
    Private lsCryptoLicenceMachinecode As String = ""
    ''' <summary>
    ''' Reports "1" until VERNLW32CALL_Cryptolicensing reads the service's MaxActivations into it.
    ''' </summary>
    Private lsLicenseMaxActivations As String = "1"

    WriteOnly Property Activation As String
        Set(value As String)
            ' Only an exact match opens the gate. Any other value, including one set after a
            ' match, closes it again.
            If value = "ACTIVATION_KEY_PLACEHOLDER" Then
                lbToegangAkkoord = True
            Else
                lbToegangAkkoord = False
            End If
        End Set
    End Property
    WriteOnly Property SoftwareNaam As String
        Set(value As String)
            lsSoftwarenaam = value
        End Set
    End Property
    WriteOnly Property ValidatieSleutel As String
        Set(value As String)
            lsValidationKey = value
        End Set
    End Property
    WriteOnly Property ValidatieSleutelFloatingLicense As String
        Set(value As String)
            lsValidationKeyFloatingLicense = value
        End Set
    End Property
    WriteOnly Property LicentieNaam As String
        Set(value As String)
            lsLicenseName = value
        End Set
    End Property
    WriteOnly Property LicentieNaamLengte As Integer
        Set(value As Integer)
            liLicenseNameLength = value
        End Set
    End Property
    WriteOnly Property VistaSafeLicensePath As String
        Set(value As String)
            lsVistaSafeLicensePath = value
        End Set
    End Property
    WriteOnly Property LicenceServiceURLPath As String
        Set(value As String)
            lsDirLicenseServiceURL = value
        End Set
    End Property
    WriteOnly Property LicenseServiceSettingsFilePath As String
        Set(value As String)
            lsLicenseServiceSettingsFilePath = value
        End Set
    End Property
    WriteOnly Property LicenseServiceQueryCode As String
        Set(value As String)
            lsQueryCode = value
        End Set
    End Property
    ''' <summary>
    ''' Stays empty until VERPROT32CALL_Cryptolicensing has run once.
    ''' </summary>
    ReadOnly Property CryptoLicenceMachinecode As String
        Get
            Return lsCryptoLicenceMachinecode
        End Get
    End Property
    ReadOnly Property GetMaxActivations As String
        Get
            Return lsLicenseMaxActivations
        End Get
    End Property
    ''' <summary>
    ''' Returns "OK" or an error code. On "OK", lsSerienumLicentie holds the serial and
    ''' lsCopyProtectionUser holds the upper-cased user data when the license has any. ERROR1 leaves
    ''' lsSerienumLicentie unchanged, ERROR2 leaves it empty, and the errors after that still carry
    ''' the serial. The lsAppLicense argument is only handed on to the two subs.
    ''' </summary>
    Public Function BBICryptolicensingSub(ByRef lsSerienumLicentie As String, ByRef lsCopyProtectionUser As String, ByVal lsAppLicense As LogicNPLicensing.CryptoLicense) As String
        '--------------------------------------------------------------
        Dim i As Integer
        '--------------------------------------------------------------
        Dim A As String = Nothing
        Dim B As String
        Dim ierr As Integer
        '--------------------------------------------------------------
        Dim r1 As Double
        Dim r2 As Double
        Dim r3 As Double
        Dim r4 As Double
        '--------------------------------------------------------------
        Dim ib As Integer
        Dim ic As Integer
        Dim ie As Integer
        Dim vl As Integer
        Dim cb As Integer
        '--------------------------------------------------------------
        Dim c As String
        Dim l As String
        Dim u As String
        Dim pfn As String = ""
        Dim CurrentDirectory As String
        '--------------------------------------------------------------

        CryptoLicensingControlForm.Visible = False
        CryptoLicensingControlForm.ShowInTaskbar = False
        ' The starting folder is saved so that a failed first pass, and the "OK" path, can switch
        ' back to it after the search changed drive and folder.
        CurrentDirectory = CurDir()

        If gbMakeDataDump Then
            ToDump("CURDIRNOW=" & CurrentDirectory)
        End If
        '
        For i = -1 To 0        'ZOEKEN IN HUIDIGE DIRECTORY OVERSLAAN
            If gbMakeDataDump Then
                ToDump("BBIDRV=" & CStr(i))
            End If
            ' Reset for each pass. BBISSS2 sets it to 1 when the drive or folder change fails, and
            ' the search is then skipped for this pass.
            ierr = 0      ' | ZIE DE "OPEN {LICENTIE}" REGEL)
            If i = -1 Then
                Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder(300)
                ' Only the return code is used: a nonzero result blanks the license path taken
                ' from VistaSafeLicensePath.
                Dim r As Long = SHGetFolderPath(CType(0, IntPtr), 35,
                                                CType(0, IntPtr),
                                                SHGFP_TYPE_CURRENT, sb)
                l = lsVistaSafeLicensePath.ToString
                If r = 0 Then
                Else
                    'Geen geldige locatie op deze machine gevonden !
                    l = ""
                End If
                ' Cuts the path at its first embedded null, if any. InStr returns 0 when there is
                ' none, which makes the test false.
                If InStr(1, l, vbNullChar) - 1 >= 0 Then
                    l = Left(l, InStr(1, l, vbNullChar) - 1)
                End If
                ' NU AANWEZIGHEID CONTROLEREN EN MOGELIJK
                ' LICENTIE-(SUB)DIRECTORY BRANCHEN DOEN:
                l = ProperPath(l)
                ' Prefers the CLLicense subfolder when the license file sits there, so the drive
                ' and folder change below lands on it.
                If System.IO.File.Exists(ProperPath(l) & "CLLicense\" & lsLicenseName & ".cry") Then
                    l = l & "CLLicense"
                End If
                ' Errors from ChDrive and ChDir jump to BBISSS2, which sets ierr and resumes after
                ' the failing call. Left(l, 2) takes the drive part, such as "C:".
                On Error GoTo BBISSS2
                ' AS YET NO ERROR RESUME NEXT A.U.B.
                ChDrive(Left(l, 2))
                ChDir(l)
                On Error GoTo 0
            ElseIf i = 0 Then
                l = ""      ' LICENTIE MAG OOK OP HOOFDNIVEAU GEZOCHT WORDEN , ZONDER API's !
            End If
            '
            If ierr = 0 Then          ' niet springen naar eind.
                ' The drive number needs a drive letter in the current folder; without one BBISSS2 marks the pass.
                On Error GoTo BBISSS2
                '
                A = StrDup(784, vbNullChar)
                Mid(A, 1, 1) = ChrW(1)
                Mid(A, 8, 1) = vbNullChar
                If i = 1 Then
                    Mid(A, 17, 1) = Chr(i)
                ElseIf i = -1 Then
                    ' The drive number comes from the current folder's letter. Asc("C") is 67 and
                    ' Asc("@") is 64, so drive C gives 3.
                    Mid(A, 17, 1) = Chr(Asc(UCase(Left(CurDir(), 1))) - Asc("@"))
                Else
                    Mid(A, 17, 1) = Chr(Asc(UCase(Left(CurDir(), 1))) - Asc("@"))
                End If
                Mid(A, 19, liLicenseNameLength + 1) = lsLicenseName & vbNullChar
                Mid(A, 33, 1) = ChrW(1)
                Mid(A, 34, 1) = vbNullChar
                ' 2 asks VERPROT32CALL_Cryptolicensing for a full license check. 1 would make it
                ' only give one execution back.
                Mid(A, 39, 1) = ChrW(2)  'Execution
                Mid(A, 41, 1) = ChrW(1)
                ' Serial mode 0 makes VERPROT32CALL_Cryptolicensing copy the license ID into the
                ' serial field and set byte 3, which the check after the loop needs.
                Mid(A, 48, 1) = vbNullChar
                Mid(A, 102, 1) = vbNullChar
                Mid(A, 113, 1) = ChrW(6)
                Mid(A, 114, 6) = "ARABAS"         '<= ORG.bbi

                '             -------------------------------------------------------------------------
                VERPROT32CALL_Cryptolicensing(A, ProperPath(l), lsAppLicense)
                '             -------------------------------------------------------------------------
                '
                If Asc(Mid(A, 145, 1)) > 0 And Asc(Mid(A, 145, 1)) <= 15 Then
                    If gbMakeDataDump Then
                        ToDump("Lees userfield")
                    End If
                    vl = Asc(Mid(A, 145, 1))
                    u = UCase(Trim(Mid(A, 146, vl)))
                    lsCopyProtectionUser = u
                Else
                    'geen userstring
                End If

                ' Any value other than 255 is a failure code from VERPROT32CALL_Cryptolicensing.
                ' The codes are: 0 when the file did not open, the gate is closed, or flag &H4 is
                ' set; 1 for too many limits; 2 for not in domain; 3 for machine mismatch; 4 for
                ' too many network machines; 5 for not found; 7 for an empty file.
                If Asc(Mid(A, 2, 1)) <> 255 Then
                    If gbMakeDataDump Then
                        ToDump("Licentie niet gevonden " & Asc(Mid(A, 2, 1)))
                    End If
                    If i = -1 Then
                        ' pfn is a String, so the code is stored as text. The last pass keeps the
                        ' first pass's code when its own code is 0. For example, a closed gate
                        ' gives 0 on both passes and the method returns "ERROR1|0".
                        pfn = Asc(Mid(A, 2, 1))
                    Else
                        If Asc(Mid(A, 2, 1)) > 0 Then
                            pfn = Asc(Mid(A, 2, 1))
                        End If
                    End If
                    ' A failure ends the method only on the last pass. A first-pass failure
                    ' switches back to the starting folder and lets pass 0 try again.
                    If i = 0 Then      'FOUT NA LAATSTE ZOEKOPDRACHT
                        BBICryptolicensingSub = "ERROR1|" & pfn
                        Exit Function
                    Else
                        On Error Resume Next
                        ChDrive(Left(CurrentDirectory, 1).ToUpper & ":")
                        ChDir(CurrentDirectory)
                        On Error GoTo 0
                    End If
                Else
                    If gbMakeDataDump Then
                        ToDump("Licentie gevonden!")
                    End If
                    Exit For   'LIJN HEEFT VOLDOEND, BBI GEVONDEN EN NU !!!!!
                End If
            Else        'IERR<>0
                ' The first pass's drive or folder change failed, so the starting folder is
                ' restored before pass 0. Errors here are ignored.
                If i = -1 Then
                    On Error Resume Next
                    ChDrive(Left(CurrentDirectory, 1).ToUpper & ":")
                    ChDir(CurrentDirectory)
                    On Error GoTo 0
                End If
            End If
        Next i
        ' Cleared before any post-search error, so every return from here on reports either an
        ' empty serial or the one read from A.
        lsSerienumLicentie = ""
        ' Byte 3 keeps its initial null unless VERPROT32CALL_Cryptolicensing reached its serial
        ' step in mode 0. A license that passed with serial modes 1 to 3 therefore ends here.
        If Asc(Mid(A, 3, 1)) = 0 Then    ' BBI NIET GEVONDEN PAS ERNA ERROR AFSLUITEN
            BBICryptolicensingSub = "ERROR2"
            Exit Function
        End If        ' (ALS HIERDOOR AFGESLOTEN, DAN ZIJN ERROR2 EN 3 BBI´S NIET VERNIEUWD)
        ' Positions 49 to 58 hold the first ten characters of the license ID, space padded.
        c = Trim(Mid(A, 49, 10))  ' SERIENUMMER
        lsSerienumLicentie = c
        ' Byte 7 is 1 only when the license has an execution limit. Without one, the execution
        ' count is set to -1 and its checks are skipped.
        If Asc(Mid(A, 7, 1)) = 0 Then    ' FLOATING LICENSE        ' DATUM OP ONBEPAALD ZETTEN
            r4 = -1
            GoTo BBIVOO23
        End If

        ' EVALUATION FROM AND EXPIRES DATE DEFINIEREN:
        r1 = Asc(Mid(A, 35, 1))
        r3 = Asc(Mid(A, 36, 1))
        r2 = 256 * r3
        r4 = r1 + r2
        ' Byte 37 is 1 when no executions remain.
        If Asc(Mid(A, 37, 1)) = 1 Then
            BBICryptolicensingSub = "ERROR_LEP"
            Exit Function
        End If
BBIVOO23: ' LDP TAMPERED OF EXPIRED 
        ' Usage-days limit: byte 107 marks that one exists, and byte 108 holds its state. 0 means
        ' usable, 2 means tampered, and any other value, which is 1 as written by
        ' VERPROT32CALL_Cryptolicensing, means expired.
        If Asc(Mid(A, 107, 1)) = 0 Then
            'geen max usage days
        Else
            If Asc(Mid(A, 108, 1)) = 0 Then
            ElseIf Asc(Mid(A, 108, 1)) = 2 Then
                BBICryptolicensingSub = "ERROR_LDP_DATUMFOUT"
                Exit Function
            Else
                BBICryptolicensingSub = "ERROR_LDP_GEBLOKKEERD"
                Exit Function
            End If
        End If
BBIVOO24: ' EDP EXPIRED OF TAMPERED
        ' Expiry-date limit: byte 40 marks that one exists, and byte 38 holds its state. 0 means
        ' usable, 2 means status flag &H400 was set, and 1 means flag &H10 was set.
        If Asc(Mid(A, 40, 1)) = 0 Then
            'geen max usage days
        Else
            If Asc(Mid(A, 38, 1)) = 0 Then
            ElseIf Asc(Mid(A, 38, 1)) = 2 Then
                BBICryptolicensingSub = "ERROR_EDP_DATUM"
                Exit Function
            Else
                BBICryptolicensingSub = "ERROR_EDP_GEBLOKKEERD"
                Exit Function
            End If
        End If

        '
        ' 't uitlezen van A levert altijd een geldig serienummer op , . . .
        ' . . . dan proberen de B-array !!!
        '
        ib = 128
        ic = 1
        ie = 3
        cb = 0
        B = StrDup(ib, vbNullChar)
        Mid(B, ic, 1) = ChrW(1)
        Mid(B, ie, 1) = vbNullChar
        Mid(B, 8, 1) = ChrW(1)
        Mid(B, cb + 19, liLicenseNameLength + 1) = lsLicenseName & vbNullChar
        '            ---------------------------------------------------------------------------
        VERNLW32CALL_Cryptolicensing(B, ProperPath(l), lsAppLicense)
        '            ---------------------------------------------------------------------------
        '

        If Asc(Mid(B, 2, 1)) <> 255 Then
            If Asc(Mid(B, 2, 1)) <> 1 Then

                If gbMakeDataDump Then
                    ToDump("BBICryptoLicensingSub fout")
                End If

                ' Restore execution!
                'Executions reduceren
                Mid(A, 39, 1) = ChrW(1)
                If gbMakeDataDump Then
                    ToDump("Restore executions")
                End If
                ' With byte 39 set to 1, this call only lowers the control's CurrentExecutions by
                ' one and leaves A unchanged.
                VERPROT32CALL_Cryptolicensing(A, ProperPath(l), lsAppLicense)
                BBICryptolicensingSub = "ERROR_NETLIMITFOUT|" & Str(Asc(Mid(B, 2, 1)))
                Exit Function
            End If
        End If

        ' Only status 255 reaches this point. Byte 7 of B is 1 when the service status carries
        ' flag &H40; the execution is then given back the same way and the user limit is reported.
        If Asc(Mid(B, 2, 1)) <> 1 Then
            If Asc(Mid(B, 7, 1)) = 0 Then
            Else
                'Executions reduceren
                Mid(A, 39, 1) = ChrW(1)
                '---
                VERPROT32CALL_Cryptolicensing(A, ProperPath(l), lsAppLicense)
                BBICryptolicensingSub = "ERROR_MAXGEBRUIKERS"
                Exit Function
            End If
        End If


        ' The buffers are published only on success, for other code to read.
        gsAArray = A
        gsBarray = B
        On Error Resume Next
        ChDrive(Left(CurrentDirectory, 1).ToUpper & ":")
        ChDir(CurrentDirectory)
        On Error GoTo 0
        ' Reached only when every check passed and the starting folder has been restored.
        BBICryptolicensingSub = "OK"
        Exit Function
' Error handler for the search: marks the pass as failed and resumes at the statement after the
' one that raised the error.
BBISSS2:
        ierr = 1
        Resume Next
    End Function

    ''' <summary>
    ''' With byte 39 = 1, this only lowers CurrentExecutions. Otherwise it loads the license code
    ''' from the local .cry file or the license service and validates it. It then maps status flags
    ''' to a code in byte 2. On success it writes the serial, user data and limit fields, and
    ''' finally 255 into byte 2.
    ''' </summary>
    Public Sub VERPROT32CALL_Cryptolicensing(ByRef A As String, lsCryLocation As String, ByRef lsAppLicense1 As LogicNPLicensing.CryptoLicense)
        '------------------------------------------------------------------------
        Dim ierr As Integer
        '------------------------------------------------------------------------
        Dim itel As Integer
        Dim iactivations As Integer
        Dim lsCryFile As String
        Dim lsIniFile As String
        Dim lsResult As String
        Dim iresult As Integer
        Dim datestring As String
        Dim il As Integer
        Dim lsLicenseServiceUrlPath As String
        '------------------------------------------------------------------------

        If lsCryptoLicenceMachinecode = "" Then
            ' This runs before the gate check, so even a closed gate fills the machine code.
            lsCryptoLicenceMachinecode = CryptoLicensingControlForm.AxCryptoLicense1.LocalMachineCodeAsString
        End If

        If gbMakeDataDump Then
            ToDump("VERPROT32CALL_Cryptolicensing Start")
        End If

        If gbMakeDataDump Then
            ToDump("lbToegangAkkoord=" & lbToegangAkkoord.ToString)
        End If

        ' A closed gate leaves A untouched, including the give-back request below.
        If Not lbToegangAkkoord Then Exit Sub

        ' The give-back request from BBICryptolicensingSub. It skips all checks and leaves the
        ' rest of A as it is.
        If Asc(Mid(A, 39, 1)) = 1 Then  ' EXECUTION					' EXECUTION uitlezen

            If gbMakeDataDump Then
                ToDump("Geldig: Asc(Mid(A, 39, 1)) = 1")
            End If

            'Executions reduceren
            CryptoLicensingControlForm.AxCryptoLicense1.CurrentExecutions -= 1

            If gbMakeDataDump Then
                ToDump("VERPROT32CALL_Cryptolicensing Exit A")
            End If
            Exit Sub

        End If

        '------------------------------------------------------------

        lsLicenseServiceUrlPath = ""

        ' The INI setting General/URL picks the source. An empty value, a missing file, or
        ' "NOFLOATING" in any case selects the local .cry file; anything else is used as a license
        ' service URL.
        lsIniFile = lsDirLicenseServiceURL & "LicenseServiceUrl.ini"
        If gbMakeDataDump Then
            ToDump("License file " & lsIniFile)
        End If

        If System.IO.File.Exists(lsIniFile) = False Then
            If gbMakeDataDump Then
                ToDump("INI file niet aanwezig, geen LicenseServiceURL beschikbaar")
            End If
            lsLicenseServiceUrlPath = ""
        Else
            Dim initest As iniFile = New iniFile(lsIniFile)
            lsLicenseServiceUrlPath = initest.GetString("General", "URL", "")
        End If

        lsLicenseServiceUrlPath = Trim(lsLicenseServiceUrlPath)

        If gbMakeDataDump Then
            ToDump("lsLicenseServiceUrl=" & lsLicenseServiceUrlPath)
        End If

        '------------------------------------------------------------

        If lsLicenseServiceUrlPath = "" Or lsLicenseServiceUrlPath.ToUpper = "NOFLOATING" Then

            If gbMakeDataDump Then
                ToDump("Via locale CRY file")
            End If

            ' The file name is taken from A: at most nine characters from position 19, cut at the
            ' first null, plus ".cry". "ABC" followed by nulls gives "ABC.cry". Longer names are
            ' cut to nine characters.
            lsCryFile = Trim(Mid(A, 19, 9))
            Do
                il = InStr(1, lsCryFile, vbNullChar)
                If il = 0 Then
                    Exit Do
                End If
                lsCryFile = Mid(lsCryFile, 1, il - 1)
            Loop
            lsCryFile = lsCryFile & ".cry"

            If gbMakeDataDump Then
                ToDump("CryFile=" & lsCryFile)
            End If
            If gbMakeDataDump Then
                ToDump("lsCryLocation=" & lsCryLocation)
            End If

            ierr = 0
            iresult = FreeFile()

            ' A failed open jumps to BBIERR, which sets ierr to 1 and resumes on the next line, so
            ' the outcome can be tested below.
            On Error GoTo BBIERR

            '------------------------------
            ' Als error dan open mislukt
            '------------------------------

            FileOpen(iresult, lsCryLocation & lsCryFile, OpenMode.Input)
            On Error GoTo 0
            If gbMakeDataDump Then
                ToDump("IERR=" & ierr.ToString)
            End If

            If ierr = 1 Then
                ' 0 in byte 2 tells BBICryptolicensingSub the file was not found at this location.
                Mid(A, 2, 1) = vbNullChar
                If gbMakeDataDump Then
                    ToDump("VERPROT32CALL_Cryptolicensing Exit B")
                End If
                Exit Sub
            Else
                ' 255 is set early here, but the status checks below can still overwrite it with a
                ' failure code.
                Mid(A, 2, 1) = Chr(255)
                lsResult = ""

                ' Keeps the first line that holds anything besides spaces, with CR and LF removed.
                ' A file of only blank lines leaves lsResult empty and gives code 7.
                Do Until EOF(iresult)
                    lsResult = LineInput(iresult)
                    If Not IsNothing(lsResult) AndAlso lsResult.Trim() <> "" Then
                        lsResult = lsResult.Replace(vbCr, "")
                        lsResult = lsResult.Replace(vbLf, "")
                        If lsResult <> "" Then
                            Exit Do
                        End If
                    End If
                Loop
                FileClose(iresult)

                If gbMakeDataDump Then
                    ToDump("Uitgelezen=" & lsResult)
                End If

                If IsNothing(lsResult) OrElse lsResult.Trim = "" Then
                    Mid(A, 2, 1) = ChrW(7)
                    '<Wrong User Name>
                    If gbMakeDataDump Then
                        ToDump("VERPROT32CALL_Cryptolicensing Exit NO CRYPTOLICENSE CODE from file")
                    End If
                    Exit Sub
                End If

                ' Local codes are validated with lsValidationKey, and service codes with
                ' lsValidationKeyFloatingLicense.
                CryptoLicensingControlForm.AxCryptoLicense1.ValidationKey = lsValidationKey
            End If

        Else

            If gbMakeDataDump Then
                ToDump("Via License Server")
            End If

            '------------------------------------------------

            CryptoLicensingControlForm.AxCryptoLicense1.IncludeProcessIDInMachineCode = True
            CryptoLicensingControlForm.AxCryptoLicense1.LicenseServiceURL = lsLicenseServiceUrlPath
            lsResult = ""
            On Error Resume Next
            ' Service errors are suppressed. A failing call leaves lsResult at its empty starting
            ' value, and ierr keeps Err.Number only for the dump.
            lsResult = CryptoLicensingControlForm.AxCryptoLicense1.QueryWebService(lsQueryCode, Nothing, Nothing)

            ierr = Err.Number
            If gbMakeDataDump Then
                ToDump("S$=" & lsResult)
            End If
            If gbMakeDataDump Then
                ToDump("IERR=" & ierr.ToString)
            End If
            On Error GoTo 0
            CryptoLicensingControlForm.AxCryptoLicense1.IncludeProcessIDInMachineCode = True
            CryptoLicensingControlForm.AxCryptoLicense1.ValidationKey = lsValidationKeyFloatingLicense
        End If
        '------------------------------------------------------------
        '------------------------------------------------------------
        '------------------------------------------------------------

        If gbMakeDataDump Then
            ToDump("Vervolg, set code")
        End If
        ' Setting the code and then resetting the status makes the control validate this code
        ' before Status is read below.
        CryptoLicensingControlForm.AxCryptoLicense1.LicenseCode = lsResult

        CryptoLicensingControlForm.AxCryptoLicense1.ResetStatus()

        ' The settings file path is also set for "NOFLOATING", which is not an empty string.
        If lsLicenseServiceUrlPath <> "" Then
            CryptoLicensingControlForm.AxCryptoLicense1.LicenseServiceSettingsFilePath = lsLicenseServiceSettingsFilePath
        End If

        If gbMakeDataDump Then
            ToDump("Status: " & CryptoLicensingControlForm.AxCryptoLicense1.Status.ToString)
        End If

        ' Nonzero Status flags are tested in a fixed order, and the first match decides byte 2. A
        ' nonzero status that matches none of them carries on as if valid.
        If CryptoLicensingControlForm.AxCryptoLicense1.Status <> 0 Then
            If gbMakeDataDump Then
                ToDump("Invalid!")
            End If

            ' This test only writes to the dump and changes no outcome.
            If CryptoLicensingControlForm.AxCryptoLicense1.IsEvaluationExpired() Or (CryptoLicensingControlForm.AxCryptoLicense1.Status And &H10) = &H10 Then
                If gbMakeDataDump Then
                    ToDump("Invalid situatie 1")
                End If
            End If

            '-----------------------------------------------------------------------
            ' Register missing
            If (CryptoLicensingControlForm.AxCryptoLicense1.Status And &H4) = &H4 Then
                ' Flag &H4 reports code 0, the same code as an unopened file.
                Mid(A, 2, 1) = vbNullChar
                If gbMakeDataDump Then
                    ToDump("VERPROT32CALL_Cryptolicensing Exit C")
                End If
                Exit Sub
            End If

            '-----------------------------------------------------------------------
            ' Not found
            If (CryptoLicensingControlForm.AxCryptoLicense1.Status And &H8) = &H8 Then
                ' Flag &H8 reports code 5.
                Mid(A, 2, 1) = ChrW(5)
                '<NOT FOUND>
                If gbMakeDataDump Then
                    ToDump("VERPROT32CALL_Cryptolicensing Exit E")
                End If
                Exit Sub
            End If

            '-----------------------------------------------------------------------
            ' Not in domain for network license
            If (CryptoLicensingControlForm.AxCryptoLicense1.Status And &H40000) <> 0 Then
                ' Flag &H40000 reports code 2.
                Mid(A, 2, 1) = ChrW(2)
                If gbMakeDataDump Then
                    ToDump("VERPROT32CALL_Cryptolicensing Exit F")
                End If
                Exit Sub
            End If

            '-----------------------------------------------------------------------
            ' Machine does not match
            If gbOntwikkelomgeving = False Then
                If (CryptoLicensingControlForm.AxCryptoLicense1.Status And &H20000) <> 0 Then
                    Mid(A, 2, 1) = ChrW(3)
                    If gbMakeDataDump Then
                        ToDump("VERPROT32CALL_Cryptolicensing Exit G")
                    End If
                    Exit Sub
                End If
            End If

            '-----------------------------------------------------------------------
            ' Max network machines
            If (CryptoLicensingControlForm.AxCryptoLicense1.Status And &H100000) <> 0 Then
                ' Flag &H100000 reports code 4.
                Mid(A, 2, 1) = ChrW(4)
                If gbMakeDataDump Then
                    ToDump("VERPROT32CALL_Cryptolicensing Exit H")
                End If
                Exit Sub
            End If

        Else ' license was valid.
            If gbMakeDataDump Then
                ToDump("Valid!")
            End If
        End If
        '-----------------------------------------------------------------------
        '-----------------------------------------------------------------------
        '-----------------------------------------------------------------------
        If gbMakeDataDump Then
            ToDump("Vervolg B")
        End If


        ' A license may carry at most one of execution limit, expiry date and usage days, and none
        ' of unique usage days, cumulative runtime or runtime. Executions plus an expiry date give
        ' itel = 2, so byte 2 becomes 1.
        itel = 0
        If CryptoLicensingControlForm.AxCryptoLicense1.HasMaxExecutions Then
            itel += 1
        End If

        If CryptoLicensingControlForm.AxCryptoLicense1.HasDateExpires Then
            itel += 1
        End If

        If CryptoLicensingControlForm.AxCryptoLicense1.HasMaxUsageDays Then
            itel += 1
        End If

        iactivations = 0
        If CryptoLicensingControlForm.AxCryptoLicense1.HasMaxUniqueUsageDays Then
            iactivations += 1
        End If

        If CryptoLicensingControlForm.AxCryptoLicense1.HasMaxCumulativeRuntime Then
            iactivations += 1
        End If

        If CryptoLicensingControlForm.AxCryptoLicense1.HasMaxRuntime Then
            iactivations += 1
        End If

        If itel > 1 Or iactivations > 0 Then
            Mid(A, 2, 1) = ChrW(1)
            If gbMakeDataDump Then
                ToDump("VERPROT32CALL_Cryptolicensing Exit D")
            End If
            Exit Sub
        End If

        '-------------------------------------------------------------------------
        If gbMakeDataDump Then
            ToDump("Test serial number")
        End If
        ' The serial mode comes from the caller. Mode 0 copies the license ID. Modes 1 to 3 clear
        ' byte 3, which makes BBICryptolicensingSub return ERROR2.
        If Mid(A, 48, 1) = vbNullChar Then
            '###################################################
            If gbMakeDataDump Then
                ToDump("Waarde Chr(0)")
            End If

            Mid(A, 3, 1) = ChrW(1)
            ' Takes the first ten characters of the trimmed ID, padded to ten. Any rest goes after
            ' byte 65: a 14-character ID gives byte 65 = 4 and four characters from position 66
            ' on.
            Mid(A, 49, 10) = Left(Trim(Left(Trim(CryptoLicensingControlForm.AxCryptoLicense1.ID), 10)) & "          ", 10)
            If Len(Trim(CryptoLicensingControlForm.AxCryptoLicense1.ID)) > 10 Then
                Mid(A, 65, 1) = Chr(Len(Trim(CryptoLicensingControlForm.AxCryptoLicense1.ID)) - 10)
                Mid(A, 66, Len(Trim(CryptoLicensingControlForm.AxCryptoLicense1.ID)) - 10) = Mid(CryptoLicensingControlForm.AxCryptoLicense1.ID, 11, Len(Trim(CryptoLicensingControlForm.AxCryptoLicense1.ID)) - 10)
            Else
                Mid(A, 65, 1) = vbNullChar
            End If

        ElseIf Mid(A, 48, 1) = ChrW(1) Then
            If gbMakeDataDump Then
                ToDump("Waarde Chr(1)")
            End If

            Mid(A, 3, 1) = vbNullChar
        ElseIf Mid(A, 48, 1) = ChrW(2) Then
            If gbMakeDataDump Then
                ToDump("Waarde Chr(2)")
            End If

            Mid(A, 3, 1) = vbNullChar
        ElseIf Mid(A, 48, 1) = ChrW(3) Then
            If gbMakeDataDump Then
                ToDump("Waarde Chr(3)")
            End If

            Mid(A, 3, 1) = vbNullChar
        End If      '<= VALID SCHOOL SERIAL #
        '-------------------------------------------------------------------------
        If gbMakeDataDump Then
            ToDump("Test User String")
        End If

        If CryptoLicensingControlForm.AxCryptoLicense1.HasUserData Then      ' USERSTRING aanwezig
            If gbMakeDataDump Then
                ToDump("HasUserData=True")
            End If

            'get user data , set default user data
            If gbMakeDataDump Then
                ToDump("HasUserData=" & Left(CryptoLicensingControlForm.AxCryptoLicense1.UserData & "               ", 15))
            End If

            ' User data is stored as exactly 15 characters, padded with spaces or cut, so the
            ' caller reads length 15 and trims it.
            Mid(A, 145, 1) = ChrW(15) '<= LEMTH,15
            Mid(A, 146, 15) = Left(CryptoLicensingControlForm.AxCryptoLicense1.UserData & "               ", 15)
            Mid(A, 12, 1) = vbNullChar          '<= BBI found and renewed!
        Else
            If gbMakeDataDump Then
                ToDump("HasUserData=FALSE")
            End If

            Mid(A, 145, 1) = vbNullChar
            'set to default.
            Mid(A, 12, 1) = vbNullChar          '<= BBI found and renewed!
        End If      '<= VALID (SCHOOL) USER STRING FOUND
        '-------------------------------------------------------------------------
        '-------------------------------------------------------------------------
        '-------------------------------------------------------------------------
        If gbMakeDataDump Then
            ToDump("Test LDP HasMaxUsageDays")
        End If
        If CryptoLicensingControlForm.AxCryptoLicense1.HasMaxUsageDays Then          ' LDP
            If gbMakeDataDump Then
                ToDump("HasMaxUsageDays=True")
            End If

BBIVOO22:
            ' Tampered usage data sets state 2, then removes the license from file storage at
            ' lsCryFile and resets the status.
            If CryptoLicensingControlForm.AxCryptoLicense1.IsEvaluationTampered() Then               ' LDP TAMPERED
                If gbMakeDataDump Then
                    ToDump("IsEvaluationTampered=True")
                End If

                Mid(A, 108, 1) = ChrW(2)
                CryptoLicensingControlForm.AxCryptoLicense1.StorageMode = LogicNPLicensing.LicenseStorageMode.lsmFile
                CryptoLicensingControlForm.AxCryptoLicense1.FileStoragePath = lsCryFile
                CryptoLicensingControlForm.AxCryptoLicense1.Remove()
                CryptoLicensingControlForm.AxCryptoLicense1.ResetStatus()

            ElseIf CryptoLicensingControlForm.AxCryptoLicense1.IsEvaluationExpired() Then        ' LDP STATUS
                If gbMakeDataDump Then
                    ToDump("IsEvaluationExpired=True")
                End If

                ' State 1 makes BBICryptolicensingSub return ERROR_LDP_GEBLOKKEERD.
                Mid(A, 108, 1) = ChrW(1)
            Else
                If gbMakeDataDump Then
                    ToDump("IsEvaluationTampered=FALSE en IsEvaluationExpired=FALSE")
                End If

                Mid(A, 108, 1) = vbNullChar
            End If
            Mid(A, 107, 1) = ChrW(1)      ' LDP max usage days uitlezen
            ' Remaining usage days are split into a low byte at 103 and a high byte at 104. 300
            ' gives 300 \ 256 = 1 and 300 - 256 = 44, so the bytes are 44 and 1.
            iactivations = CInt(CSng(CryptoLicensingControlForm.AxCryptoLicense1.RemainingUsageDays))
            ' ONTLEED HET GETAL 'iactivations' IN TWEE HELFTEN A EN B !!!
            iresult = iactivations \ 256
            ierr = iactivations - iresult * 256
            Mid(A, 103, 1) = Chr(ierr)     ' Integer eind datum
            Mid(A, 104, 1) = Chr(iresult)

            If gbMakeDataDump Then
                ToDump("Remaining days for LDP: " & Chr(ierr).ToString & "   " & Chr(iresult).ToString)
            End If

        Else
            If gbMakeDataDump Then
                ToDump("HasMaxUsageDays=False")
            End If

            Mid(A, 107, 1) = vbNullChar
        End If
        '-------------------------------------------------------------------------
        '-------------------------------------------------------------------------
        '-------------------------------------------------------------------------
        If gbMakeDataDump Then
            ToDump("Test LEP of HasMaxExecutions")
        End If

        If CryptoLicensingControlForm.AxCryptoLicense1.HasMaxExecutions Then          ' LEP
            If gbMakeDataDump Then
                ToDump("HasMaxExecutions=TRUE")
            End If

            ' Byte 7 = 1 tells BBICryptolicensingSub to run its execution-count checks.
            Mid(A, 7, 1) = ChrW(1)
            If CryptoLicensingControlForm.AxCryptoLicense1.RemainingExecutions = 0 Then        ' LEP STATUS . . .
                If gbMakeDataDump Then
                    ToDump("Status 1")
                End If

                ' No executions left sets byte 37, and BBICryptolicensingSub then returns
                ' ERROR_LEP.
                Mid(A, 37, 1) = ChrW(1)
            Else
                If gbMakeDataDump Then
                    ToDump("Status Overige")
                End If

                Mid(A, 37, 1) = vbNullChar
            End If

            ' Stored low byte in 35 and high byte in 36, the layout BBICryptolicensingSub rebuilds
            ' the count from.
            iactivations = CInt(CSng(CryptoLicensingControlForm.AxCryptoLicense1.RemainingExecutions))   ' LEP uitlezen

            iresult = iactivations \ 256
            ierr = iactivations - iresult * 256
            Mid(A, 35, 1) = Chr(ierr)   'Integer 
            Mid(A, 36, 1) = Chr(iresult)
        Else
            If gbMakeDataDump Then
                ToDump("HasMaxExecutions=FALSE")
            End If

            Mid(A, 7, 1) = vbNullChar
        End If
        '-------------------------------------------------------------------------
        '-------------------------------------------------------------------------
        '-------------------------------------------------------------------------
        If gbMakeDataDump Then
            ToDump("Test EDP of HasDateExpires")
        End If

        'End of license date (aug-14)================================================================
        If CryptoLicensingControlForm.AxCryptoLicense1.HasDateExpires Then          ' EDP
            If gbMakeDataDump Then
                ToDump("HasDateExpires=TRUE")
            End If

BBIVOO21:
            ' Flag &H400 sets state 2 and removes the stored license. Flag &H10 sets state 1.
            ' Anything else sets 0.
            If (CryptoLicensingControlForm.AxCryptoLicense1.Status And &H400) = &H400 Then        ' EDP STATUS
                If gbMakeDataDump Then
                    ToDump("Status 1")
                End If

                Mid(A, 38, 1) = ChrW(2)

                CryptoLicensingControlForm.AxCryptoLicense1.StorageMode = LogicNPLicensing.LicenseStorageMode.lsmFile
                CryptoLicensingControlForm.AxCryptoLicense1.FileStoragePath = lsCryFile
                CryptoLicensingControlForm.AxCryptoLicense1.Remove()
                CryptoLicensingControlForm.AxCryptoLicense1.ResetStatus()

            ElseIf (CryptoLicensingControlForm.AxCryptoLicense1.Status And &H10) = &H10 Then        ' EDP STATUS 2
                If gbMakeDataDump Then
                    ToDump("Status 2")
                End If

                Mid(A, 38, 1) = ChrW(1)
            Else
                If gbMakeDataDump Then
                    ToDump("Status Overige")
                End If

                Mid(A, 38, 1) = vbNullChar
            End If

            If gbMakeDataDump Then
                ToDump("Trace A")
            End If

            Mid(A, 40, 1) = ChrW(1)           ' EDP FLAG

            If gbMakeDataDump Then
                ToDump("Trace B")
            End If

            ' The dd-MM-yyyy format puts the day at characters 1-2, the month at 4-5 and the year
            ' at 7-10.
            datestring = Format(CryptoLicensingControlForm.AxCryptoLicense1.DateExpires, "dd-MM-yyyy")

            If gbMakeDataDump Then
                ToDump("Trace B1")
            End If

            ' The year is stored high byte first, unlike the counts above. 2047 gives 7 in byte 43
            ' and 255 in byte 44. The day goes to byte 45 and the month to byte 46.
            iactivations = CInt(CSng(Mid(datestring, 7, 4)))   'Year eind datum
            iresult = iactivations \ 256
            ierr = iactivations - iresult * 256
            Mid(A, 43, 1) = Chr(iresult)     ' Integer eind datum
            Mid(A, 44, 1) = Chr(ierr)
            Mid(A, 45, 1) = Chr(CSng(Mid(datestring, 1, 2)))
            Mid(A, 46, 1) = Chr(CSng(Mid(datestring, 4, 2)))

            If gbMakeDataDump Then
                ToDump("Trace C")
            End If
        Else
            If gbMakeDataDump Then
                ToDump("HasDateExpires=FALSE")
            End If

            ' With the flag cleared, BBICryptolicensingSub skips the expiry-date checks.
            Mid(A, 40, 1) = vbNullChar              ' EDP flag
        End If

        If gbMakeDataDump Then
            ToDump("Trace D")
        End If


        ' 255 in byte 2 is the success mark that ends BBICryptolicensingSub's search.
        Mid(A, 2, 1) = Chr(255)

        If gbMakeDataDump Then
            ToDump("VERPROT32CALL_Cryptolicensing Exit Correct!")
        End If

        Exit Sub

' Reached only from the file open, through On Error GoTo BBIERR. It sets ierr and continues after
' the failing statement.
BBIERR:              'ER IS EEN FOUTLEZING OMTRENT DE SCHOOLNAAM VASTGESTELD
        ierr = 1
        Resume Next
    End Sub


    ''' <summary>
    ''' Fills buffer B with the floating-activation state read from the license service. Every
    ''' outcome writes a status into byte 2 except a closed gate: 255 when floating checks pass or
    ''' do not apply, 2 when no URL is set, and 3 when the activation count is out of range.
    ''' </summary>
    Public Sub VERNLW32CALL_Cryptolicensing(ByRef B As String, lsCryLocation As String, ByRef lsAppLicense As LogicNPLicensing.CryptoLicense)
        '--------------------------------------------------------------
        Dim currentActivationCount As Long
        Dim maxActivations As Integer
        Dim lsResult As String
        Dim ierr As Integer
        Dim lsCryFile As String
        Dim lsLicenseServiceUrlPath As String

        '--------------------------------------------------------------

        If gbMakeDataDump Then
            ToDump("VERNLW32CALL_Cryptolicensing Start")
        End If

        If gbMakeDataDump Then
            ToDump("lbToegangAkkoord=" & lbToegangAkkoord.ToString)
        End If

        If Not lbToegangAkkoord Then Exit Sub

        lsLicenseServiceUrlPath = ""

        ' Holds the INI path here, read the same way as in VERPROT32CALL_Cryptolicensing.
        lsCryFile = lsDirLicenseServiceURL & "LicenseServiceUrl.ini"
        If gbMakeDataDump Then
            ToDump("License file " & lsCryFile)
        End If

        If System.IO.File.Exists(lsCryFile) = False Then
            If gbMakeDataDump Then
                ToDump("INI file niet aanwezig, geen LicenseServiceURL beschikbaar")
            End If
            lsLicenseServiceUrlPath = ""
        Else
            Dim initest As iniFile = New iniFile(lsCryFile)
            lsLicenseServiceUrlPath = initest.GetString("General", "URL", "")
        End If

        lsLicenseServiceUrlPath = Trim(lsLicenseServiceUrlPath)

        If lsLicenseServiceUrlPath <> "" Then
            CryptoLicensingControlForm.AxCryptoLicense1.LicenseServiceSettingsFilePath = lsLicenseServiceSettingsFilePath
        End If

        ' Without a URL, byte 2 becomes 2, which BBICryptolicensingSub reports as a net-limit
        ' error. "NoFloating" in any case passes with no activation data.
        If lsLicenseServiceUrlPath = "" Then
            If gbMakeDataDump Then
                ToDump("VERNLW32CALL_Cryptolicensing Exit A No URL")
            End If
            Mid(B, 2, 1) = ChrW(2)
            Exit Sub
        End If

        If lsLicenseServiceUrlPath.ToLower = "NoFloating".ToLower Then
            If gbMakeDataDump Then
                ToDump("VERNLW32CALL_Cryptolicensing Exit A NoFloating")
            End If
            Mid(B, 2, 1) = Chr(255)
            Exit Sub
        End If

        CryptoLicensingControlForm.AxCryptoLicense1.IncludeProcessIDInMachineCode = True
        CryptoLicensingControlForm.AxCryptoLicense1.ValidationKey = lsValidationKeyFloatingLicense
        CryptoLicensingControlForm.AxCryptoLicense1.IncludeProcessIDInMachineCode = True
        CryptoLicensingControlForm.AxCryptoLicense1.LicenseServiceURL = lsLicenseServiceUrlPath
        lsResult = ""
        On Error Resume Next
        ' Errors are suppressed. Err.Number is kept in ierr but never tested.
        lsResult = CryptoLicensingControlForm.AxCryptoLicense1.QueryWebService(lsQueryCode, Nothing, Nothing)


        '---------------------
        ierr = Err.Number
        On Error GoTo 0

        CryptoLicensingControlForm.AxCryptoLicense1.ResetStatus()

        ' BBI UPDATE AFHANDELEN:  execution reset bv
        If CryptoLicensingControlForm.AxCryptoLicense1.ActivationsAreFloating = False Then
            If gbMakeDataDump Then
                ToDump("VERNLW32CALL_Cryptolicensing Exit C")
            End If
            Mid(B, 2, 1) = Chr(255)
            Exit Sub
        End If

        CryptoLicensingControlForm.AxCryptoLicense1.IncludeProcessIDInMachineCode = True
        CryptoLicensingControlForm.AxCryptoLicense1.ValidationKey = lsValidationKeyFloatingLicense
        CryptoLicensingControlForm.AxCryptoLicense1.IncludeProcessIDInMachineCode = True
        CryptoLicensingControlForm.AxCryptoLicense1.LicenseServiceURL = lsLicenseServiceUrlPath
        ' Lowers CurrentExecutions by one before the activation figures are read.
        CryptoLicensingControlForm.AxCryptoLicense1.CurrentExecutions -= 1

        ' Uitlezen max Activations/currentActivations
        '------------------------------------------------------------------------------------------
        maxActivations = CryptoLicensingControlForm.AxCryptoLicense1.MaxActivations
        If gbMakeDataDump Then
            ToDump("MaxActivations=" & maxActivations.ToString)
        End If

        ' Byte 5 and GetMaxActivations both get the service's maximum.
        Mid(B, 5, 1) = Chr(maxActivations)           ' Zet eerst max activations     '<= BBI datum
        lsLicenseMaxActivations = maxActivations.ToString
        '------------------------------------------------------------------------------------------
        If gbMakeDataDump Then
            ToDump("GetCurrentActivationCount=" & CryptoLicensingControlForm.AxCryptoLicense1.GetCurrentActivationCount().ToString)
        End If
        ' The reported count minus one must lie between 0 and maxActivations. With a maximum of 5,
        ' a reported 7 gives 6 and a reported 0 gives -1, and both end with code 3.
        currentActivationCount = CryptoLicensingControlForm.AxCryptoLicense1.GetCurrentActivationCount() - 1    ' uitlezen currentActivationcount
        If gbMakeDataDump Then
            ToDump("currentActivationCount=" & currentActivationCount.ToString)
        End If

        If currentActivationCount < 0 Or currentActivationCount > maxActivations Then
            If gbMakeDataDump Then
                ToDump("VERNLW32CALL_Cryptolicensing Exit D")
            End If
            Mid(B, 2, 1) = ChrW(3)           '<= BBI record
            Exit Sub
        Else
            Mid(B, 6, 1) = vbNullChar
            On Error Resume Next
            ' If Chr fails here, byte 6 keeps the null written just before.
            Mid(B, 6, 1) = Chr(currentActivationCount)      ' WEL VASTLEGGEN (UNIQUE)
            If gbMakeDataDump Then
                ToDump("currentActivationCount=" & Chr(currentActivationCount).ToString)
            End If
            On Error GoTo 0
            ' Flag &H40 in Status sets byte 7, which makes BBICryptolicensingSub return
            ' ERROR_MAXGEBRUIKERS.
            If (CryptoLicensingControlForm.AxCryptoLicense1.Status And &H40) = &H40 Then
                Mid(B, 7, 1) = ChrW(1)
            Else
                Mid(B, 7, 1) = vbNullChar
            End If

            Mid(B, 2, 1) = Chr(255)
            If gbMakeDataDump Then
                ToDump("VERNLW32CALL_Cryptolicensing Exit Correct!")
            End If
            Exit Sub
        End If
BBIERR:                     'ER IS EEN FOUTLEZING VASTGESTELD
        ierr = 1
        Resume Next
    End Sub

    ''' <summary>
    ''' Asks the control to free its heartbeat slot when disposed, and then disposes it. Any error
    ''' on the way is ignored.
    ''' </summary>
    Public Sub ReleaseLicense()
        On Error Resume Next
        CryptoLicensingControlForm.AxCryptoLicense1.ReleaseHeartbeatSlotOnDispose = True
        'Heartbeat vrijgeven.
        CryptoLicensingControlForm.AxCryptoLicense1.Dispose()
        On Error GoTo 0
    End Sub
End Class

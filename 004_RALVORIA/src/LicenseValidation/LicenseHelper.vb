Imports Activation

Namespace LicenseValidation
''' <summary>
''' Module-level state here is shared by both validation routines. Each call reaches the licensing
''' control through LicenseInstance.GetLicenseControl(), so the key, service URL and process-ID
''' setting left by one call are still in place for the next call.
''' </summary>
Module LicenseHelper
    ''' <summary>
    ''' The single form instance whose license control every call in this module configures and
    ''' queries. Settings written to the control are not reset between calls.
    ''' </summary>
    Public LicenseInstance As New App.Licensing.LicenseForm
    ''' <summary>
    ''' Holds the local machine code. It is filled only on the first validation call that finds it
    ''' empty, and later calls reuse the stored value.
    ''' </summary>
    Public MachineCode As String = ""
    ''' <summary>
    ''' Despite its name, this flag gates validation: when it is False, both public routines return
    ''' at once and leave the license record exactly as it was passed in.
    ''' </summary>
    Public LoggingEnabled As Boolean = False
    ''' <summary>
    ''' Passed to QueryWebService in both routines, so it must be assigned before either routine
    ''' reaches the web-service path.
    ''' </summary>
    Public WebServiceName As String

    ''' <summary>
    ''' Fills in a fixed-position license record string from the license control's state. Character
    ''' 2 becomes the verdict: Chr(255) when valid, or a string-table marker that asks the caller to
    ''' delete the license. Other characters carry the type, user data and limit fields. The license
    ''' code comes either from a local key file (trial path) or from a web-service query (server
    ''' path). ResetStatus then evaluates it, and the status flags and limit properties are read in
    ''' a fixed order where the first rejecting check exits.
    ''' </summary>
    Public Sub ValidateLockedLicense(ByRef licenseRecord As String, ByVal keyFolder As String, ByRef license As LogicNPLicensing.CryptoLicense, ByVal settingsFilePath As String, ByVal validationKey As String, ByVal appPath As String, ByVal trialValidationKey As String)
        Dim productFile As String
        Dim expiryText As String

        ' Reads the control's machine code only once per process; an empty value means no earlier
        ' call has read it yet.
        If MachineCode = "" Then
            MachineCode = LicenseInstance.GetLicenseControl().LocalMachineCodeAsString
        End If

        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(13418))
        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(13492) & LoggingEnabled.ToString)

        ' Returning here happens before any character of licenseRecord is overwritten, so the
        ' caller sees the record unchanged.
        If LoggingEnabled = False Then Exit Sub 'allow ALL trials (for Product.X)

        'do this ONLY if Locked and not evaluation
        'test if code has expired
        If Asc(Mid(licenseRecord, 39, 1)) = 1 Then 'waiting to run?
            ' When character 39 has character code 1, the only action is to give back one
            ' execution on the control's counter, and the record is otherwise left untouched.
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(13530))
            LicenseInstance.GetLicenseControl().CurrentExecutions = LicenseInstance.GetLicenseControl().CurrentExecutions - 1
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(13594))
            Exit Sub
        End If

        Dim highByte, lowByte, fullValue As Integer
        Dim position, errorCode, fileNumber As Integer
        Dim serverUrl As String = ""

        ' The ini path is appPath joined directly to a string-table suffix with no separator
        ' inserted, so appPath must already end where the suffix expects.
        Dim iniPath As String = appPath & ConfigStrings.StringTable.GetString(13670)
        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(13716) & iniPath)
        Dim limitCount, runtimeLimitCount As Integer
        Dim licenseCode As String
        ' A missing ini file is not an error here. It just leaves the server URL empty, and the
        ' string-table fallback below then takes over.
        If Not System.IO.File.Exists(iniPath) Then 'record may not exist
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(13746))
            serverUrl = ""
        Else
            Dim iniReader As New RALVORIA.General.iniFile(iniPath)
            ' Reads one section/key value, with an empty default, so a missing key behaves the
            ' same as a missing file.
            serverUrl = iniReader.GetString(ConfigStrings.StringTable.GetString(13866), ConfigStrings.StringTable.GetString(13884), "")
        End If
        serverUrl = Trim(serverUrl)
        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(13894) & serverUrl)
        ' Blank or missing values are replaced by a fallback URL from the string table before the
        ' branch below decides between the local and web paths.
        If IsNothing(serverUrl) OrElse serverUrl.Trim = "" Then
            serverUrl = ConfigStrings.StringTable.GetString(13938)
        End If
        ' Only serverUrl is upper-cased, so the comparison matches only if the string-table entry
        ' is itself stored in upper case. A match selects the local key-file path; anything else
        ' is treated as a service URL.
        If serverUrl = "" Or serverUrl.ToUpper = ConfigStrings.StringTable.GetString(13962) Then 'none selected, or internal trial - look at key (-1 = trial, -2 = Product.X)
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(13986))
            ' The product ID is taken from a 9-character field at characters 19 to 27 of the
            ' record and trimmed.
            productFile = Trim(Mid(licenseRecord, 19, 9)) 'ProductID
            Do
                ' Cuts the ID at the first occurrence of a string-table separator. For an ID made
                ' of ABC, the separator and further text, only ABC is kept. The next pass finds no
                ' separator in the kept prefix and leaves the loop.
                position = InStr(1, productFile, ConfigStrings.StringTable.GetString(14028))
                If position = 0 Then Exit Do
                productFile = Mid(productFile, 1, position - 1)
            Loop
            ' The key file name is the cut ID plus a string-table suffix, and it is joined
            ' directly to keyFolder, so keyFolder must carry its own trailing separator.
            productFile = productFile & ConfigStrings.StringTable.GetString(14034)
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(14046) & productFile)
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(14066) & keyFolder)
            errorCode = 0 'no errors
            fileNumber = FreeFile()
            ' Any failure in FileOpen jumps to ERROR_Random, which sets errorCode to 1 and resumes
            ' at the next line. Error handling is then switched back off, so later errors
            ' propagate to the caller.
            On Error GoTo ERROR_Random
            FileOpen(fileNumber, keyFolder & productFile, OpenMode.Input)
            On Error GoTo 0

            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(14098) & errorCode.ToString)
            ' With no readable key file there is nothing to validate, so the record is marked for
            ' deletion. No file handle is open at this point.
            If errorCode = 1 Then 'error so delete
                Mid(licenseRecord, 2, 1) = ConfigStrings.StringTable.GetString(14112) 'force a delete
                If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(14118))
                Exit Sub
            Else
                ' Character 2 is set to valid provisionally; the checks below may still overwrite
                ' it with a delete marker.
                Mid(licenseRecord, 2, 1) = Chr(255) 'valid random number
            End If

            licenseCode = ""
            ' Takes the first line that is non-blank and still non-empty after two string-table
            ' substrings are removed. A file of only blank or filler lines leaves a blank or empty
            ' code behind.
            Do Until EOF(fileNumber)
                licenseCode = LineInput(fileNumber)
                If Not IsNothing(licenseCode) AndAlso licenseCode.Trim <> "" Then
                    licenseCode = licenseCode.Replace(ConfigStrings.StringTable.GetString(14194), "")
                    licenseCode = licenseCode.Replace(ConfigStrings.StringTable.GetString(14200), "")
                    If licenseCode <> "" Then Exit Do
                End If
            Loop
            ' The handle is closed before any exit below, so the empty-code exit does not leak it.
            FileClose(fileNumber)
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(14206) & licenseCode)
            ' Whitespace-only codes count as empty here, because the check uses Trim.
            If IsNothing(licenseCode) OrElse licenseCode.Trim = "" Then
                Mid(licenseRecord, 2, 1) = ConfigStrings.StringTable.GetString(14232) 'force a delete
                If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(14238))

                Exit Sub
            End If

            ' The local key-file path validates against the trial key, while the web path uses
            ' validationKey.
            LicenseInstance.GetLicenseControl().ValidationKey = trialValidationKey
        Else
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(14374))
            'fixed May 25th, 2010
            LicenseInstance.GetLicenseControl().IncludeProcessIDInMachineCode = True
            ' The process-ID setting is switched on before the URL is set and the query is made.
            LicenseInstance.GetLicenseControl().LicenseServiceURL = serverUrl
            licenseCode = ""
            ' Any exception from the query is swallowed. licenseCode then stays empty, and
            ' Err.Number is only logged, never acted on.
            On Error Resume Next
            licenseCode = LicenseInstance.GetLicenseControl().QueryWebService(WebServiceName, Nothing, Nothing)
            errorCode = Err.Number
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(14414) & licenseCode)
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(14424) & errorCode.ToString)
            On Error GoTo 0

            LicenseInstance.GetLicenseControl().IncludeProcessIDInMachineCode = True
            LicenseInstance.GetLicenseControl().ValidationKey = validationKey 'Changed ValidationKey to return activation ID, rather than the inactive status
        End If

        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(14438))
        'if activation code is wrong or key is invalid
        LicenseInstance.GetLicenseControl().LicenseCode = licenseCode 'moved down, cannot ResetStatus before this is set.
        LicenseInstance.GetLicenseControl().ResetStatus()
        ' The settings file path is applied only after ResetStatus has run, and only when a server
        ' URL is present.
        If serverUrl <> "" Then LicenseInstance.GetLicenseControl().LicenseServiceSettingsFilePath = settingsFilePath 'moved down [cannot set this before OFF or codes will fail]
        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(14476) & LicenseInstance.GetLicenseControl().Status.ToString)
        ' Status is treated as a bit set. Each rejecting bit below writes a delete marker to
        ' character 2 and exits, so when several bits are set, the earliest check in this order
        ' decides. A non-valid status with none of these bits set falls through to the limit
        ' checks.
        If LicenseInstance.GetLicenseControl().Status <> LogicNPLicensing.LicenseStatus.LS_Valid Then
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(14496))
            ' This check only writes a log entry; expiry is acted on later, in the usage-day and
            ' date sections.
            If LicenseInstance.GetLicenseControl().IsEvaluationExpired Or (LicenseInstance.GetLicenseControl().Status And 16) = 16 Then
                If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(14516))
            End If
            If (LicenseInstance.GetLicenseControl().Status And 4) = 4 Then
                Mid(licenseRecord, 2, 1) = ConfigStrings.StringTable.GetString(14556) 'incorrect key, delete license
                If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(14562))
                Exit Sub
            End If
            If (LicenseInstance.GetLicenseControl().Status And 8) = 8 Then 'evaluation licennse isn't valid
                Mid(licenseRecord, 2, 1) = ConfigStrings.StringTable.GetString(14638) 'evaluation license is not valid, so delete
                If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(14644))
                Exit Sub
            End If
            If (LicenseInstance.GetLicenseControl().Status And 262144) <> 0 Then 'floating license is not valid
                Mid(licenseRecord, 2, 1) = ConfigStrings.StringTable.GetString(14720)
                If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(14726))
                Exit Sub
            End If
            ' When AppState.SkipWebServiceCheck is set, the web-service failure bit is ignored and
            ' validation continues.
            If Not AppState.SkipWebServiceCheck Then
                If (LicenseInstance.GetLicenseControl().Status And 131072) <> 0 Then 'Web Service failed to verify license
                    Mid(licenseRecord, 2, 1) = ConfigStrings.StringTable.GetString(14802)
                    If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(14808))
                    Exit Sub
                End If
            End If
            If (LicenseInstance.GetLicenseControl().Status And 1048576) <> 0 Then
                Mid(licenseRecord, 2, 1) = ConfigStrings.StringTable.GetString(14884)
                If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(14890))
                Exit Sub
            End If
        Else
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(14966))
        End If
        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(14982))

        ' Counts the expiry-style limits in one group and the runtime-style limits in another.
        ' Execution count together with expiry date gives limitCount 2 and is rejected. Usage days
        ' alone gives 1 and is accepted. Any runtime-style limit at all is rejected.
        limitCount = 0
        If LicenseInstance.GetLicenseControl().HasMaxExecutions = True Then limitCount = limitCount + 1
        If LicenseInstance.GetLicenseControl().HasDateExpires = True Then limitCount = limitCount + 1
        If LicenseInstance.GetLicenseControl().HasMaxUsageDays = True Then limitCount = limitCount + 1

        runtimeLimitCount = 0
        If LicenseInstance.GetLicenseControl().HasMaxUniqueUsageDays = True Then runtimeLimitCount = runtimeLimitCount + 1
        If LicenseInstance.GetLicenseControl().HasMaxCumulativeRuntime = True Then runtimeLimitCount = runtimeLimitCount + 1
        If LicenseInstance.GetLicenseControl().HasMaxRuntime = True Then runtimeLimitCount = runtimeLimitCount + 1

        If limitCount > 1 Or runtimeLimitCount > 0 Then 'Multiple Expiry/limit REJECT
            Mid(licenseRecord, 2, 1) = ConfigStrings.StringTable.GetString(15004)
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(15010))

            Exit Sub
        End If

        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(15086))

        ' Character 48 selects the license type, and character 3 receives a matching string-table
        ' code. An unrecognised value leaves character 3 as it was.
        If Mid(licenseRecord, 48, 1) = ConfigStrings.StringTable.GetString(15126) Then 'Combo
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(15132))
            Mid(licenseRecord, 3, 1) = ConfigStrings.StringTable.GetString(15162)
            ' The first 10 characters of the trimmed license ID are padded with a string-table
            ' filler and cut to 10, so characters 49 to 58 always receive exactly 10 characters.
            Mid(licenseRecord, 49, 10) = Left(Trim(Left(Trim(LicenseInstance.GetLicenseControl().ID), 10)) & ConfigStrings.StringTable.GetString(15168), 10)
            ' IDs longer than 10 characters store the overflow length in character 65 and the
            ' overflow text from character 66 on. For a trimmed 14-character ID, character 65
            ' becomes Chr(4) and characters 66 to 69 receive ID characters 11 to 14.
            If Len(Trim(LicenseInstance.GetLicenseControl().ID)) > 10 Then
                Mid(licenseRecord, 65, 1) = Chr(Len(Trim(LicenseInstance.GetLicenseControl().ID)) - 10)
                Mid(licenseRecord, 66, Len(Trim(LicenseInstance.GetLicenseControl().ID)) - 10) = Mid(LicenseInstance.GetLicenseControl().ID, 11, Len(Trim(LicenseInstance.GetLicenseControl().ID)) - 10)
            Else
                Mid(licenseRecord, 65, 1) = ConfigStrings.StringTable.GetString(15192)
            End If
        ElseIf Mid(licenseRecord, 48, 1) = ConfigStrings.StringTable.GetString(15198) Then 'Upgrade
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(15204))
            Mid(licenseRecord, 3, 1) = ConfigStrings.StringTable.GetString(15234)
        ElseIf Mid(licenseRecord, 48, 1) = ConfigStrings.StringTable.GetString(15240) Then 'Full
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(15246))
            Mid(licenseRecord, 3, 1) = ConfigStrings.StringTable.GetString(15276)
        ElseIf Mid(licenseRecord, 48, 1) = ConfigStrings.StringTable.GetString(15282) Then 'Site
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(15288))
            Mid(licenseRecord, 3, 1) = ConfigStrings.StringTable.GetString(15318)
        End If

        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(15324))

        ' The Mid statement overwrites in place and never lengthens the string. To hold every
        ' field written here, including the 15-character user data at characters 146 to 160, the
        ' record must already reach character 160.
        If LicenseInstance.GetLicenseControl().HasUserData = True Then 'overrides name/org
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(15360))
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(15396) & Left(LicenseInstance.GetLicenseControl().UserData & ConfigStrings.StringTable.GetString(15424), 15))
            Mid(licenseRecord, 145, 1) = ConfigStrings.StringTable.GetString(15458)
            ' User data is padded with a filler and cut to exactly 15 characters, so shorter data
            ' cannot leave stale characters from an earlier record in the field.
            Mid(licenseRecord, 146, 15) = Left(LicenseInstance.GetLicenseControl().UserData & ConfigStrings.StringTable.GetString(15464), 15)
            Mid(licenseRecord, 12, 1) = ConfigStrings.StringTable.GetString(15498)
        Else 'Do not write Name/Orgainzation - useful when being used with a WebSite license 
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(15504))
            ' Without user data only the two flag characters change; characters 146 to 160 keep
            ' whatever the record already held.
            Mid(licenseRecord, 145, 1) = ConfigStrings.StringTable.GetString(15542)
            Mid(licenseRecord, 12, 1) = ConfigStrings.StringTable.GetString(15548)
        End If

        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(15554))

        ' Character 108 records the usage-day state. On tampering, the stored license file named
        ' by productFile is removed, and ResetStatus then re-evaluates the control without it.
        If LicenseInstance.GetLicenseControl().HasMaxUsageDays = True Then 'lifetime license
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(15606))
            If LicenseInstance.GetLicenseControl().IsEvaluationTampered = True Then
                If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(15650))
                Mid(licenseRecord, 108, 1) = ConfigStrings.StringTable.GetString(15704) 'delete license
                LicenseInstance.GetLicenseControl().StorageMode = LogicNPLicensing.LicenseStorageMode.LS_File
                LicenseInstance.GetLicenseControl().FileStoragePath = productFile
                LicenseInstance.GetLicenseControl().Remove()
                LicenseInstance.GetLicenseControl().ResetStatus()
            ElseIf LicenseInstance.GetLicenseControl().IsEvaluationExpired = True Then
                If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(15710))
                Mid(licenseRecord, 108, 1) = ConfigStrings.StringTable.GetString(15762) 'leave, tampred license - shows as expired
            Else
                If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(15768))
                Mid(licenseRecord, 108, 1) = ConfigStrings.StringTable.GetString(15882) 'unlimited license
            End If
            Mid(licenseRecord, 107, 1) = ConfigStrings.StringTable.GetString(15888)
            ' Remaining usage days are stored low byte first. For 300 days, 300 \ 256 = 1 and 300
            ' - 256 = 44, so character 103 becomes Chr(44) and character 104 becomes Chr(1).
            ' Values up to 65535 fit in the two bytes.
            fullValue = LicenseInstance.GetLicenseControl().RemainingUsageDays
            highByte = fullValue \ 256
            lowByte = fullValue - (highByte * 256)
            Mid(licenseRecord, 103, 1) = Chr(lowByte)
            Mid(licenseRecord, 104, 1) = Chr(highByte)
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(15894) & Chr(lowByte).ToString & ConfigStrings.StringTable.GetString(15946) & Chr(highByte).ToString)
        Else ' just incase they get changed back.
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(15956))
            ' Clears the usage-day flag at character 107 whenever the license has no usage-day
            ' limit, so an earlier value cannot survive.
            Mid(licenseRecord, 107, 1) = ConfigStrings.StringTable.GetString(16002)
        End If

        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(16008))

        If LicenseInstance.GetLicenseControl().HasMaxExecutions = True Then 'normal license
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(16068))
            Mid(licenseRecord, 7, 1) = ConfigStrings.StringTable.GetString(16114)
            ' Character 37 records whether executions are exhausted, which means exactly zero
            ' remaining.
            If LicenseInstance.GetLicenseControl().RemainingExecutions = 0 Then
                If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(16120))
                Mid(licenseRecord, 37, 1) = ConfigStrings.StringTable.GetString(16140)
            Else
                If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(16146))
                Mid(licenseRecord, 37, 1) = ConfigStrings.StringTable.GetString(16178)
            End If
            ' The remaining executions use the same low-byte-first layout as the usage days. For 5
            ' executions, character 35 becomes Chr(5) and character 36 becomes Chr(0).
            fullValue = LicenseInstance.GetLicenseControl().RemainingExecutions
            highByte = fullValue \ 256
            lowByte = fullValue - (highByte * 256)
            Mid(licenseRecord, 35, 1) = Chr(lowByte)
            Mid(licenseRecord, 36, 1) = Chr(highByte)
        Else
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(16184))
            Mid(licenseRecord, 7, 1) = ConfigStrings.StringTable.GetString(16232)
        End If

        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(16238))

        If LicenseInstance.GetLicenseControl().HasDateExpires = True Then
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(16294))
            'hour computer time doesnt reset a date expiry code
            If (LicenseInstance.GetLicenseControl().Status And 1024) = 1024 Then
                If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(16336))
                Mid(licenseRecord, 38, 1) = ConfigStrings.StringTable.GetString(16356) 'delete key - hour tampering
                LicenseInstance.GetLicenseControl().StorageMode = LogicNPLicensing.LicenseStorageMode.LS_File
                LicenseInstance.GetLicenseControl().FileStoragePath = productFile
                LicenseInstance.GetLicenseControl().Remove()
                LicenseInstance.GetLicenseControl().ResetStatus()
            Else : If (LicenseInstance.GetLicenseControl().Status And 16) = 16 Then
                    If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(16362))
                    Mid(licenseRecord, 38, 1) = ConfigStrings.StringTable.GetString(16382) 'leave, expired license
                Else
                    If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(16388))
                    Mid(licenseRecord, 38, 1) = ConfigStrings.StringTable.GetString(16420)
                End If
            End If

            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(16426))
            Mid(licenseRecord, 40, 1) = ConfigStrings.StringTable.GetString(16444)
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(16450))
            ' The expiry date is formatted with a string-table pattern, and fixed character
            ' offsets are read from the result. The pattern must therefore put a 4-digit number at
            ' characters 7 to 10 and 2-digit numbers at characters 1 to 2 and 4 to 5.
            expiryText = Format(LicenseInstance.GetLicenseControl().DateExpires, ConfigStrings.StringTable.GetString(16468))
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(16492))
            ' Unlike the day and execution counters, this 4-digit value is stored high byte first.
            ' For 2030, 2030 \ 256 = 7 and 2030 - 1792 = 238, so character 43 becomes Chr(7) and
            ' character 44 becomes Chr(238). A non-numeric substring raises a conversion error
            ' that reaches the caller, since error handling is off here.
            fullValue = CType(Mid(expiryText, 7, 4), Single)
            highByte = fullValue \ 256
            lowByte = fullValue - (highByte * 256)
            Mid(licenseRecord, 43, 1) = Chr(highByte)
            Mid(licenseRecord, 44, 1) = Chr(lowByte)
            Mid(licenseRecord, 45, 1) = Chr(CType(Mid(expiryText, 1, 2), Single))
            Mid(licenseRecord, 46, 1) = Chr(CType(Mid(expiryText, 4, 2), Single))
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(16512))
        Else
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(16530))
            Mid(licenseRecord, 40, 1) = ConfigStrings.StringTable.GetString(16574) 'no expiry kill it!
        End If

        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(16580))
        ' This point is reached only when no rejecting check exited earlier, and it sets the final
        ' valid marker in character 2.
        Mid(licenseRecord, 2, 1) = Chr(255) '''' valid
        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(16598))
        Exit Sub

' Reached only through the On Error GoTo set just before FileOpen, since the Exit Sub above stops
' normal flow from falling into it. Resume Next returns to the line after the failed open.
ERROR_Random:
        errorCode = 1
        Resume Next
    End Sub

    ''' <summary>
    ''' Checks a floating license against the license service and writes the result into the record.
    ''' The maximum activation count goes to character 5 and to maxActivationsText, the current
    ''' activation count to character 6, and the verdict to character 2. The routine passes at once
    ''' when the URL matches a string-table bypass value, or when the service reports that
    ''' activations are not floating.
    ''' </summary>
    Public Sub ActivateFloatingLicense(ByRef licenseRecord As String, ByVal keyFolder As String, ByRef license As LogicNPLicensing.CryptoLicense, ByVal validationKey As String, ByVal settingsFilePath As String, ByVal appPath As String, ByRef maxActivationsText As String)
        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(16688)) 'ip address
        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(16760) & LoggingEnabled.ToString)
        'only works if in LOCKED mode
        If LoggingEnabled = False Then Exit Sub

        Dim errorCode As Integer, iniPath As String, maxActivations As Integer, serverUrl As String = ""
        Dim queryResult As String
        ' Reads the server URL from the same kind of ini file as the locked-license routine, with
        ' a missing file treated as an empty URL.
        iniPath = appPath & ConfigStrings.StringTable.GetString(16798)
        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(16844) & iniPath)
        If Not System.IO.File.Exists(iniPath) Then 'record may not exist
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(16874))
            serverUrl = ""
        Else
            Dim iniReader As New RALVORIA.General.iniFile(iniPath)
            serverUrl = iniReader.GetString(ConfigStrings.StringTable.GetString(16994), ConfigStrings.StringTable.GetString(17012), "")
        End If
        serverUrl = Trim(serverUrl)
        ' Here the settings file path is applied as soon as the ini supplied a URL, before the
        ' fallback URL is chosen and before any query.
        If serverUrl <> "" Then LicenseInstance.GetLicenseControl().LicenseServiceSettingsFilePath = settingsFilePath

        If IsNothing(serverUrl) OrElse serverUrl.Trim = "" Then
            serverUrl = ConfigStrings.StringTable.GetString(17022) '.aspx replaced,
        End If
        If serverUrl = "" Then
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(17046))
            Mid(licenseRecord, 2, 1) = ConfigStrings.StringTable.GetString(17134)
            Exit Sub 'no floating server specified
        End If
        ' Both sides are lower-cased, so this bypass match ignores case. A match passes the record
        ' without contacting the service.
        If serverUrl.ToLower = ConfigStrings.StringTable.GetString(17140).ToLower Then
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(17164))
            Mid(licenseRecord, 2, 1) = Chr(255) 'pass with flying colors
            Exit Sub
        End If
        LicenseInstance.GetLicenseControl().IncludeProcessIDInMachineCode = True
        LicenseInstance.GetLicenseControl().ValidationKey = validationKey

        LicenseInstance.GetLicenseControl().IncludeProcessIDInMachineCode = True 'fixed May 25th, 2010
        LicenseInstance.GetLicenseControl().LicenseServiceURL = serverUrl
        queryResult = ""
        ' Query exceptions are swallowed; errorCode captures Err.Number but no decision below uses
        ' it.
        On Error Resume Next
        queryResult = LicenseInstance.GetLicenseControl().QueryWebService(WebServiceName, Nothing, Nothing)
        errorCode = Err.Number
        On Error GoTo 0

        ' ResetStatus runs after the query, so ActivationsAreFloating and the counts below reflect
        ' the state the control holds after that query.
        LicenseInstance.GetLicenseControl().ResetStatus()
        If LicenseInstance.GetLicenseControl().ActivationsAreFloating = False Then 'Network.config - floating mode is off
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(17260))
            Mid(licenseRecord, 2, 1) = Chr(255)
            Exit Sub 'pass, as its just a waste of time
        End If

        ' Key, process-ID setting and URL are applied again before the activation counts are read.
        LicenseInstance.GetLicenseControl().IncludeProcessIDInMachineCode = True 'fixed May 25th, 2010
        LicenseInstance.GetLicenseControl().ValidationKey = validationKey
        LicenseInstance.GetLicenseControl().IncludeProcessIDInMachineCode = True 'fixed May 25th, 2010
        LicenseInstance.GetLicenseControl().LicenseServiceURL = serverUrl

        ' Gives back one execution on the control's counter.
        LicenseInstance.GetLicenseControl().CurrentExecutions = LicenseInstance.GetLicenseControl().CurrentExecutions - 1
        maxActivations = LicenseInstance.GetLicenseControl().MaxActivations
        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(17334) & maxActivations.ToString) 'deploy = value
        ' Character 5 holds the maximum activation count as a single character code, and the same
        ' value is returned as text through maxActivationsText.
        Mid(licenseRecord, 5, 1) = Chr(maxActivations)
        maxActivationsText = maxActivations.ToString
        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(17368) & LicenseInstance.GetLicenseControl().GetCurrentActivationCount().ToString) 'deploy = value
        ' One is subtracted from the reported count before the range check. For a maximum of 5, a
        ' reported 3 gives 2 and passes, a reported 6 gives 5 and passes, a reported 7 gives 6 and
        ' fails, and a reported 0 gives -1 and fails.
        Dim activationCount As Long = LicenseInstance.GetLicenseControl().GetCurrentActivationCount() - 1
        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(17424) & activationCount.ToString) 'deploy = value
        If activationCount < 0 Or activationCount > maxActivations Then
            If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(17474))
            Mid(licenseRecord, 2, 1) = ConfigStrings.StringTable.GetString(17548)
            Exit Sub 'failed anti-piracy check
        End If
        ' Character 6 first gets a string-table default. The Chr write that follows runs under
        ' Resume Next, so if that write fails, the default stays in place.
        Mid(licenseRecord, 6, 1) = ConfigStrings.StringTable.GetString(17554)
        On Error Resume Next
        Mid(licenseRecord, 6, 1) = Chr(activationCount)
        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(17560) & Chr(activationCount).ToString) 'deploy = value
        On Error GoTo 0

        ' Character 7 is set from the 64 status bit alone; the routine passes either way.
        If (LicenseInstance.GetLicenseControl().Status And 64) = 64 Then
            Mid(licenseRecord, 7, 1) = ConfigStrings.StringTable.GetString(17610) 'incorrect activation code
        Else
            Mid(licenseRecord, 7, 1) = ConfigStrings.StringTable.GetString(17616) 'key not valid for this computer
        End If
        Mid(licenseRecord, 2, 1) = Chr(255) 'pass with flying colors (for now)
        If AppState.LogFilePath <> "" Then AppState.DataFieldReader.ToLog(ConfigStrings.StringTable.GetString(17622))
        Exit Sub

        errorCode = 1
        Resume Next
    End Sub

End Module
End Namespace

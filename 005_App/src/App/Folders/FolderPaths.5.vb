' Runs a startup status check through two native calls that exchange fixed-layout character
' buffers, and ends the application when the returned bytes call for it. A 784-character buffer is
' sent up to three times, first from the common application data folder and then with other drive
' numbers, until the call reports success. Fields of the returned buffer set
' StaticTables.ObjectSlotBK, StaticTables.ShortSlotAB and a counter that drives later messages. A
' second 128-character buffer is then checked the same way. The process working directory is saved
' first and restored before the method returns, whatever the outcome.
Imports App.Dialogs
Imports AsbestosReportTools
Imports LookupTables
Imports NativeInterop

Namespace App.Folders
Partial Module FolderPaths
    Private Sub ProbeDriveRecords()
        Dim tempstr As String, achdrive As Short
        Dim lng2 As Integer, lng1 As Integer, lng3 As Integer
        Dim passchr As String
        Dim str1 As String
        Dim lng As Double
        Dim passlen As Short
        Dim res As Integer, olddir As String
        Dim errflag As Short
        Dim bolok As Boolean, lockok As Boolean

        Dim lockstr As String
        Dim paramstr As String
        Dim flagb As Integer
        Dim flaga As Integer

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        tempstr = ""
        ' Saved so that every exit path can restore the caller's working drive and directory.
        olddir = CurDir()
        achdrive = -1
        ' achdrive takes the values -1, 0 and 1 in turn, so the loop runs at most three passes and
        ' stops early once the native call reports success.
        Do
            errflag = 0
            If achdrive = -1 Then
                str1 = New String(Chr(0), 260)
                ' Fills a 260-character zero buffer with the common application data path; the
                ' text before the first Chr(0) is kept and a backslash is appended.
                res = SHGetFolderPathA(0, CommonAppDataFolder, 0, 0, str1)
                str1 = Left(str1, InStr(1, str1, Chr(0)) - 1) & "\"
                ' If changing to that folder fails, fadir sets errflag to 1 and resumes, so this
                ' pass skips the native call and only restores olddir.
                On Error GoTo fadir
                ChDrive(Left(str1, 2))
                ChDir(str1)
                On Error GoTo 0
            End If
            If errflag = 0 Then
                ' Request buffer fields are placed by 1-based Mid positions, and the native call
                ' reads and writes them in place.
                tempstr = New String(Chr(0), 784)
                Mid(tempstr, 1, 1) = Chr(2)
                Mid(tempstr, 8, 1) = Chr(32)
                If achdrive = 1 Then
                    Mid(tempstr, 17, 1) = Chr(achdrive)
                ElseIf achdrive = -1 Then
                    ' The drive number is taken from the current directory's letter, with A as 1;
                    ' for example, C gives Asc("C") 67 minus 64, which is 3.
                    Mid(tempstr, 17, 1) = Chr(Asc(UCase(Left(CurDir(), 1))) - 64)
                Else
                    Mid(tempstr, 17, 1) = Chr(Asc(UCase(Left(CurDir(), 1))) - 64)
                End If
                Mid(tempstr, 19, 9) = "COMPDRIVE"
                Mid(tempstr, 33, 1) = StringTable.StringTable.GetString(58558)
                Mid(tempstr, 34, 1) = "F"
                Mid(tempstr, 39, 1) = StringTable.StringTable.GetString(58570)
                Mid(tempstr, 41, 1) = StringTable.StringTable.GetString(58576)
                Mid(tempstr, 48, 1) = StringTable.StringTable.GetString(58582)
                Mid(tempstr, 102, 1) = StringTable.StringTable.GetString(58588)
                Mid(tempstr, 113, 1) = StringTable.StringTable.GetString(58594)
                Mid(tempstr, 114, 6) = "COMP##"
                NativeMethods.VerProt32Call(tempstr)
                ' Byte 2 is the status returned by the call, and 255 ends the retry loop.
                If Asc(Mid(tempstr, 2, 1)) = 255 Then Exit Do
                If achdrive = 0 Then
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    ' On the pass with achdrive 0, the status code is shown and control falls
                    ' through to scstenddir, which restores olddir before the next pass.
                    MessageBuilder.ShowMessage(162, Str(Asc(Mid(tempstr, 2, 1))), "", "")
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ElseIf achdrive = -1 Then
                    GoTo scstenddir
                Else
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    MessageBuilder.ShowMessage(163, Str(Asc(Mid(tempstr, 2, 1))), "", "")
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                End If
scstenddir:
                ' After a failure on the last pass, with achdrive 1, nothing is left to try, so
                ' the application exits.
                If achdrive = 1 Then
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    MessageBuilder.ShowMessage(164, "", "", "")
                    ReportHelpers.ExitApplication()
                Else
                    On Error Resume Next
                    ChDrive(UCase(Left(olddir, 1)) & ":")
                    ChDir(olddir)
                    On Error GoTo 0
                End If
            Else
                If achdrive = -1 Then
                    On Error Resume Next
                    ChDrive(UCase(Left(olddir, 1)) & ":")
                    ChDir(olddir)
                    On Error GoTo 0
                End If
            End If
            achdrive = achdrive + 1
        Loop Until achdrive > 1
        ' A zero in byte 3 of the final buffer is treated as fatal.
        If Asc(Mid(tempstr, 3, 1)) = 0 Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MessageBuilder.ShowMessage(164, "", "", "")
            ReportHelpers.ExitApplication()
        Else
            ' A lock field at positions 49 to 58 that is blank or starts with "x" needs no further
            ' checks; any other value causes the text at 66 to be searched.
            lockstr = Trim(Mid(tempstr, 49, 10))
            bolok = True
            If lockstr <> "" Then
                If Left(lockstr, 1) <> "x" Then
                    bolok = False
                End If
            End If
            If bolok Then
                lockok = True
            Else
                ' Byte 65 holds the length of the text that starts at 66, and that text is matched
                ' against string-table entries. When none of the last three entries match,
                ' ObjectSlotBK defaults to 2.
                If InStr(1, UCase(Trim(Mid(tempstr, 66, Asc((Mid(tempstr, 65, 1)))))), StringTable.StringTable.GetString(58634)) > 0 Then
                    lockok = True
                Else
                    lockok = False
                End If
                If InStr(1, UCase(Trim(Mid(tempstr, 66, Asc((Mid(tempstr, 65, 1)))))), StringTable.StringTable.GetString(58664)) > 0 Then
                    StaticTables.ObjectSlotBK = 1
                ElseIf InStr(1, UCase(Trim(Mid(tempstr, 66, Asc((Mid(tempstr, 65, 1)))))), StringTable.StringTable.GetString(58682)) > 0 Then
                    StaticTables.ObjectSlotBK = 2
                ElseIf InStr(1, UCase(Trim(Mid(tempstr, 66, Asc((Mid(tempstr, 65, 1)))))), StringTable.StringTable.GetString(58700)) > 0 Then
                    StaticTables.ObjectSlotBK = 3
                Else
                    StaticTables.ObjectSlotBK = 2
                End If
            End If
            ' A length byte of 1 to 15 at 145 selects the text that starts at 146; any other value
            ' falls back to the length and text at 65 and 66.
            If Asc(Mid(tempstr, 145, 1)) > 0 And _
            Asc(Mid(tempstr, 145, 1)) <= 15 Then
                passlen = CShort(Asc(Mid(tempstr, 145, 1)))
                passchr = UCase(Trim(Mid(tempstr, 146, passlen)))
            Else
                passlen = CShort(Asc(Mid(tempstr, 65, 1)))
                passchr = UCase(Trim(Mid(tempstr, 66, passlen)))
            End If
            If Trim(passchr) <> "" Then
                If Mid(Trim(passchr), 1, 1) = "p" Then
                    StaticTables.ShortSlotAB = -1
                Else
                    StaticTables.ShortSlotAB = 0
                End If
            Else
                StaticTables.ShortSlotAB = 0
            End If
        End If
        If Asc(Mid(tempstr, 7, 1)) = 0 Then
            lng = -1
        Else
            ' The counter is read as a little-endian 16-bit value from bytes 35 and 36. For
            ' example, 4 and 1 give 4 + 256 × 1 = 260. When byte 7 is zero, the counter is -1 and
            ' no message is shown later.
            lng2 = Asc(Mid(tempstr, 35, 1))
            lng1 = Asc(Mid(tempstr, 36, 1))
            lng3 = 256 * lng1
            lng = lng2 + lng3
            If Asc(Mid(tempstr, 37, 1)) = 1 Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                MessageBuilder.ShowMessage(165, "", "", "")
                ReportHelpers.ExitApplication()
            End If
        End If
        ' Byte 107 gates the flag at 108: a nonzero flag exits, with message 168 for value 2 and
        ' message 165 for any other value.
        If Asc(Mid(tempstr, 107, 1)) = 0 Then GoTo sctmsg
        flaga = Asc(Mid(tempstr, 108, 1))
        If flaga = 0 Then GoTo sctmsg
        If flaga <> 2 Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MessageBuilder.ShowMessage(165, "", "", "")
            ReportHelpers.ExitApplication()
        Else
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MessageBuilder.ShowMessage(168, "", "", "")
            ReportHelpers.ExitApplication()
        End If
sctmsg:
        ' Byte 40 gates byte 38 in the same way, with the same messages for 2 and for other
        ' nonzero values.
        If Asc(Mid(tempstr, 40, 1)) = 0 Then GoTo sctmsg2
        flagb = Asc(Mid(tempstr, 38, 1))
        If flagb = 0 Then GoTo sctmsg2
        If flagb = 2 Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MessageBuilder.ShowMessage(168, "", "", "")
            ReportHelpers.ExitApplication()
        Else
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MessageBuilder.ShowMessage(165, "", "", "")
            ReportHelpers.ExitApplication()
        End If
sctmsg2:
        ' A second request, "DIRPARAMS", goes to a different native call. Status 255 or 1 in byte
        ' 2 continues, and any other status exits.
        paramstr = New String(Chr(0), 128)
        Mid(paramstr, 1, 1) = StringTable.StringTable.GetString(58728)
        Mid(paramstr, 3, 1) = Chr(4)
        Mid(paramstr, 8, 1) = Chr(32)
        Mid(paramstr, 19, 9) = "DIRPARAMS"
        NativeMethods.VerNlw32Call(paramstr)
        If Asc(Mid(paramstr, 2, 1)) = 255 Then GoTo infmsfl
        If Asc(Mid(paramstr, 2, 1)) = 1 Then GoTo infmsfl
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        MessageBuilder.ShowMessage(169, Str(Asc(Mid(paramstr, 2, 1))), "", "")
        ' Before exiting, byte 39 is set to a space and the first buffer is sent again.
        Mid(tempstr, 39, 1) = Chr(32)
        NativeMethods.VerProt32Call(tempstr)
        ReportHelpers.ExitApplication()
infmsfl:
        ' Status 1 skips the byte 7 check below. With status 255, a nonzero byte 7 shows message
        ' 170 and exits after the same resend.
        If Asc(Mid(paramstr, 2, 1)) = 1 Then GoTo defdirprof
        If Asc(Mid(paramstr, 7, 1)) <> 0 Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MessageBuilder.ShowMessage(170, "", "", "")
            Mid(tempstr, 39, 1) = Chr(32)
            NativeMethods.VerProt32Call(tempstr)
            ReportHelpers.ExitApplication()
        End If
defdirprof:
        ' Counter values 1 to 5 show a message: 1 shows message 166, and 2 to 5 show message 167
        ' with the value minus one, so 3 is shown as 2.
        If lng >= 1 And lng <= 5 Then
            If lng = 1 Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                MessageBuilder.ShowMessage(166, "", "", "")
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Else
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                MessageBuilder.ShowMessage(167, Str((lng - 1)), "", "")
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            End If
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        On Error Resume Next
        ChDrive(UCase(Left(olddir, 1)) & ":")
        ChDir(olddir)
        On Error GoTo 0
        Exit Sub
' Reached only from failed ChDrive or ChDir calls while On Error GoTo fadir is active; Resume Next
' continues after the failing statement with errflag set.
fadir: errflag = 1
        Resume Next
    End Sub
End Module
End Namespace

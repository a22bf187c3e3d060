' Loads a saved report specification from the text file named by StaticTables.TextValueAG into
' shared fields of ReportHelpers and StaticTables, reading strictly in file order. The file holds
' single lines, multi-line blocks that end at a line equal to StaticTables.TextValueN, and a few
' numeric fields read with FileSystem.Input. After the header values, a logo path check and
' several text blocks, it reads a group count and then a column count for each group. It sizes the
' shared arrays through ReportHelpers.ResizeStringArrays and ResizeGridArrays before filling them.
' Once the file is closed it resets the per-group and per-column fields, clears
' StaticTables.TextValueGK and calls WriteSpecFile.
Option Strict Off
Option Explicit On

Imports RALVORIA.General.HelpProcedures
Imports RALVORIA.General.Globals_DBAdmin
Imports RALVORIA.Asbestos.Globals_DBAdmin
Imports LookupTables
Imports AsbestosReportTools
Imports ReportTexts

Namespace App.Configuration
Partial Module ConfigFileReader

    Public Sub ImportFile()

        Dim sIniEntry As String
        Dim intFileNo As Integer
        Dim k As Object
        Dim varNumberOfPages As Integer, varTemp As Object, strSearch As Object
        Dim freenum As Object
        Dim i As Object, j As Object, x As Object
        Dim gg As Object

        ' FreeFile gives an unused file number, so this read does not collide with other files the
        ' program has open.
        intFileNo = FreeFile
        FileOpen(intFileNo, StaticTables.TextValueAG, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
        ' The handler is set only after FileOpen, so a failure to open goes straight to the caller
        ' and the readerror close is skipped.
        On Error GoTo readerror
        sIniEntry = LineInput(intFileNo) 'Population Heading

        ' This second line is read only to move past it; its value is overwritten before use.
        sIniEntry = LineInput(intFileNo)
        StaticTables.TextValueBB = LineInput(intFileNo)
        ' The order of the join depends on the trailing backslash. With TextValueBB "D:\Out\" and
        ' TextValueBA "R", the result is "D:\Out\R". With TextValueBB "Sub", the result is
        ' TextValueBA followed by "Sub". An empty TextValueBB leaves TextValueBA alone.
        If Len(StaticTables.TextValueBB) > 0 Then
            If Right(StaticTables.TextValueBB, 1) = "\" Then
                ReportHelpers.Yjm7baWMEZ = StaticTables.TextValueBB & StaticTables.TextValueBA
            Else
                ReportHelpers.Yjm7baWMEZ = StaticTables.TextValueBA & StaticTables.TextValueBB
            End If
        Else
            ReportHelpers.Yjm7baWMEZ = StaticTables.TextValueBA
        End If
        ' Each field sits at a fixed line position, so adding, removing or reordering any read
        ' shifts every value after it.
        StaticTables.TextValueAS = LineInput(intFileNo) 'REPORT FILENAME
        ReportHelpers.pDG7AcNOqT = LineInput(intFileNo) 'Report title
        ReportHelpers.BTxFw2r4yC = LineInput(intFileNo) 'Filename
        ReportHelpers.N5mFcajkyR = LineInput(intFileNo) 'By
        ReportHelpers.QgiF52LdVN = LineInput(intFileNo) 'Date
        StaticTables.TextValueAW = LineInput(intFileNo) 'Number of documents
        ReportHelpers.FYRFqPvpl8 = LineInput(intFileNo) 'Instructions
        ReportHelpers.NZ8FjkfZyq = LineInput(intFileNo) 'Details Check Condition
        StaticTables.TextValueAY = LineInput(intFileNo) 'Check boxes for different types of actions
        StaticTables.TextValueAU = LineInput(intFileNo) 'Remove sensitive material?
        StaticTables.TextValueAZ = LineInput(intFileNo) 'Add a disclaimer
        ReportHelpers.npHFFhsmcH = LineInput(intFileNo) 'Add a disclaimer
        ReportHelpers.lipF7XmwAo = LineInput(intFileNo) 'Disclaimer location
        ReportHelpers.J22FQB5wsV = LineInput(intFileNo) 'Disclaimer location
        ReportHelpers.WH2FmMHDZ3 = LineInput(intFileNo) 'Disclaimer location
        ReportHelpers.mYQF2xDige = LineInput(intFileNo) 'Add a disclaimer
        ' The first line of the block was taken unconditionally above. Following lines are
        ' appended with vbNewLine until the terminator line, which is consumed but not stored. If
        ' the file ends before the terminator, LineInput raises an error and control goes to
        ' readerror.
        Do
            sIniEntry = LineInput(intFileNo)
            If sIniEntry = StaticTables.TextValueN Then
                Exit Do
            End If
            ReportHelpers.mYQF2xDige = ReportHelpers.mYQF2xDige & vbNewLine & sIniEntry
        Loop
        ReportHelpers.LpnFpjk90u = LineInput(intFileNo) 'Insert BackGround
        ReportHelpers.aQSFhRrtNa = LineInput(intFileNo) 'Insert BackGround
        ReportHelpers.I0sF11jKXv = LineInput(intFileNo) 'Insert BackGround
        ReportHelpers.NyPFsCDeEw = LineInput(intFileNo) 'Insert BackGround
        ReportHelpers.RitFetMRCY = LineInput(intFileNo) 'Insert BackGround text file
        ReportHelpers.QeCFD9JqrR = LineInput(intFileNo) 'Insert BackGround
        ReportHelpers.DPyFIe2j0w = LineInput(intFileNo) ' options for logo
        StaticTables.TextValueBX = LineInput(intFileNo) ' Don't add logo
        ReportHelpers.puf7z5KK3t = LineInput(intFileNo) ' Add logo
        StaticTables.TextValueCW = LineInput(intFileNo) 'Logo Filename

        ' A blank or all-space logo name skips the existence check and is kept as is.
        If Trim(StaticTables.TextValueCW) <> "" Then
            x = 0
            ' The file is opened only to test whether it exists. On failure the nexfileexists
            ' handler sets x to 1 and resumes at the next statement, so x tells which case
            ' happened.
            On Error GoTo nexfileexists
            freenum = FreeFile
            FileOpen(freenum, StaticTables.TextValueCW, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
            ' The read handler is restored at once, so later errors are not mistaken for a missing
            ' logo file.
            On Error GoTo readerror
            ' If the name did not open as given, it is tried again with
            ' ReportHelpers.DefaultOutputPath in front. varTemp keeps the name as written for the
            ' message.
            If x = 1 Then
                varTemp = StaticTables.TextValueCW
                StaticTables.TextValueCW = ReportHelpers.DefaultOutputPath + StaticTables.TextValueCW
                x = 0
                On Error GoTo nexfileexists
                freenum = FreeFile
                FileOpen(freenum, StaticTables.TextValueCW, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)

                On Error GoTo readerror
                ' If both attempts fail, the user is told and the logo name is cleared, so later
                ' code sees no logo. When the file did open, it is closed again.
                If x = 1 Then
                    ReportBuilder.ShowMessage("Search File: '" + varTemp + "", MsgBoxStyle.Exclamation, Nothing)
                    StaticTables.TextValueCW = ""
                Else
                    FileClose(freenum)
                End If
            Else
                FileClose(freenum)
            End If

        End If

        ReportHelpers.qsLFBtmv9J = LineInput(intFileNo) 'Default final text
        ReportHelpers.oEgFZmKDYI = LineInput(intFileNo) 'Default final text
        Do
            sIniEntry = LineInput(intFileNo)
            If sIniEntry = StaticTables.TextValueN Then
                Exit Do
            End If
            ReportHelpers.oEgFZmKDYI = ReportHelpers.oEgFZmKDYI & vbNewLine & sIniEntry
        Loop
        StaticTables.TextValueGD = LineInput(intFileNo)
        Do
            sIniEntry = LineInput(intFileNo)
            If sIniEntry = StaticTables.TextValueN Then
                Exit Do
            End If
            StaticTables.TextValueGD = StaticTables.TextValueGD & vbNewLine & sIniEntry
        Loop
        StaticTables.TextValueFR = LineInput(intFileNo)
        Do
            sIniEntry = LineInput(intFileNo)
            If sIniEntry = StaticTables.TextValueN Then
                Exit Do
            End If
            StaticTables.TextValueFR = StaticTables.TextValueFR & vbNewLine & sIniEntry
        Loop
        StaticTables.TextValueFQ = LineInput(intFileNo)
        StaticTables.TextValueFS = LineInput(intFileNo)
        Do
            sIniEntry = LineInput(intFileNo)
            If sIniEntry = StaticTables.TextValueN Then
                Exit Do
            End If
            StaticTables.TextValueFS = StaticTables.TextValueFS & vbNewLine & sIniEntry
        Loop
        ' TextSlotsBT and TextSlotsBU use slot 1 for these top-level values. Slots from 2 up
        ' belong to the groups read later, at i + 1.
        StaticTables.TextSlotsBT(1) = LineInput(intFileNo) 'after end
        Do
            sIniEntry = LineInput(intFileNo)
            If sIniEntry = StaticTables.TextValueN Then
                Exit Do
            End If
            StaticTables.TextSlotsBT(1) = StaticTables.TextSlotsBT(1) & vbNewLine & sIniEntry
        Loop

        ' FileSystem.Input reads one delimited field rather than a whole line, so these numeric
        ' values are parsed directly into their typed targets.
        FileSystem.Input(intFileNo, StaticTables.TextSlotsBU(1))
        FileSystem.Input(intFileNo, varNumberOfPages)
        ' A value of 10 or more is split into its first digit and the rest. Str adds a leading
        ' space, which Trim removes. 23 gives ShortSlotJ 2 and ShortSlotV 3. 105 gives 1 and 5,
        ' because Val("05") is 5. Values below 10 go whole into ShortSlotJ, with ShortSlotV set to
        ' 0.
        If varNumberOfPages >= 10 Then
            strSearch = Trim(Str(varNumberOfPages))
            StaticTables.ShortSlotJ = Val(Left(strSearch, 1))
            StaticTables.ShortSlotV = Val(Mid(strSearch, 2))
        Else
            StaticTables.ShortSlotJ = varNumberOfPages
            StaticTables.ShortSlotV = 0
        End If
        StaticTables.TextValueDI = LineInput(intFileNo)
        FileSystem.Input(intFileNo, StaticTables.ShortSlotK)
        FileSystem.Input(intFileNo, StaticTables.ShortSlotU)
        ' ReDim without Preserve drops earlier contents. Index 0 stays unused, because rows are
        ' filled from 1 to ShortSlotU. A count of zero or less leaves the three arrays untouched
        ' and reads no rows.
        If StaticTables.ShortSlotU > 0 Then
            ReDim StaticTables.TextSlotsDA(StaticTables.ShortSlotU)
            ReDim StaticTables.TextSlotsDB(StaticTables.ShortSlotU)
            ReDim StaticTables.TextSlotsDC(StaticTables.ShortSlotU)
            For k = 1 To StaticTables.ShortSlotU
                StaticTables.TextSlotsDA(k) = LineInput(intFileNo)
                StaticTables.TextSlotsDB(k) = LineInput(intFileNo)
                StaticTables.TextSlotsDC(k) = LineInput(intFileNo)
            Next
        End If
        ' This line is read only to move past it.
        sIniEntry = LineInput(intFileNo) 'Foot Note
        ReportHelpers.NXCFvF3R2k = LineInput(intFileNo)
        Do
            sIniEntry = LineInput(intFileNo)
            If sIniEntry = StaticTables.TextValueN Then
                Exit Do
            End If
            ReportHelpers.NXCFvF3R2k = ReportHelpers.NXCFvF3R2k & vbNewLine & sIniEntry
        Loop
        ReportHelpers.aonFXqIxsN = LineInput(intFileNo)
        ' N5mFcajkyR, QgiF52LdVN and BTxFw2r4yC are read again here and below, so these values
        ' replace the ones read from the header lines.
        ReportHelpers.N5mFcajkyR = LineInput(intFileNo)
        Do
            sIniEntry = LineInput(intFileNo)
            If sIniEntry = StaticTables.TextValueN Then
                Exit Do
            End If
            ReportHelpers.N5mFcajkyR = ReportHelpers.N5mFcajkyR & vbNewLine & sIniEntry
        Loop
        ReportHelpers.lqTFSprbj8 = LineInput(intFileNo)
        ReportHelpers.QgiF52LdVN = LineInput(intFileNo)
        ReportHelpers.eNvFyYXbte = LineInput(intFileNo)
        ReportHelpers.JoSF0k6wj3 = LineInput(intFileNo)
        ReportHelpers.BTxFw2r4yC = LineInput(intFileNo)

        sIniEntry = LineInput(intFileNo)
        ' GroupCount must be known before ResizeStringArrays runs, because every per-group slot
        ' written below is indexed by it.
        FileSystem.Input(intFileNo, ReportHelpers.GroupCount) '#! sub files
        ReportHelpers.ResizeStringArrays()
        ' gg holds the largest column count seen so far, so ResizeGridArrays is called only when a
        ' group needs more columns than any group before it.
        gg = 0
        If ReportHelpers.GroupCount > 0 Then '#! sub files

            For i = 1 To ReportHelpers.GroupCount
                ' Each group record starts with a line that is read only to move past it.
                sIniEntry = LineInput(intFileNo)
                ReportHelpers.Labels(i) = LineInput(intFileNo)
                ReportHelpers.amcFUNtE53(i) = LineInput(intFileNo)
                Do
                    sIniEntry = LineInput(intFileNo)
                    If sIniEntry = StaticTables.TextValueN Then
                        Exit Do

                    End If
                    ReportHelpers.amcFUNtE53(i) = ReportHelpers.amcFUNtE53(i) & vbNewLine & sIniEntry
                Loop

                ReportHelpers.iC7F4bccI1(i) = LineInput(intFileNo)
                ReportHelpers.z8LFrPnhHP(i) = LineInput(intFileNo)
                ReportHelpers.A7nF9FZKyD(i) = LineInput(intFileNo)
                ReportHelpers.MSCQpQsVS3(i) = LineInput(intFileNo)
                ReportHelpers.wn9Qm1brG1(i) = LineInput(intFileNo)
                Do
                    sIniEntry = LineInput(intFileNo)
                    If sIniEntry = StaticTables.TextValueN Then
                        Exit Do

                    End If
                    ReportHelpers.wn9Qm1brG1(i) = ReportHelpers.wn9Qm1brG1(i) & vbNewLine & sIniEntry
                Loop
                ' Group i uses slot i + 1, because slot 1 already holds the top-level values.
                StaticTables.TextSlotsBT(i + 1) = LineInput(intFileNo)
                Do
                    sIniEntry = LineInput(intFileNo)
                    If sIniEntry = StaticTables.TextValueN Then
                        Exit Do
                    End If
                    StaticTables.TextSlotsBT(i + 1) = StaticTables.TextSlotsBT(i + 1) & vbNewLine & sIniEntry
                Loop
                FileSystem.Input(intFileNo, StaticTables.TextSlotsBU(i + 1))
                FileSystem.Input(intFileNo, ReportHelpers.ColumnCounts(i))
                ' With column counts 3, 2 and 5, ResizeGridArrays is called with 3 and then with
                ' 5, never with a smaller value. Earlier groups' rows are already written when a
                ' later call happens.
                If ReportHelpers.ColumnCounts(i) > gg Then
                    gg = ReportHelpers.ColumnCounts(i)
                    ReportHelpers.ResizeGridArrays(gg)
                End If
                If ReportHelpers.ColumnCounts(i) > 0 Then
                    For j = 1 To ReportHelpers.ColumnCounts(i)
                        ' Each column record also starts with a line that is read only to move
                        ' past it.
                        sIniEntry = LineInput(intFileNo)
                        ReportHelpers.Suffixes(i, j) = LineInput(intFileNo)
                        ReportHelpers.rSmQhNPpq9(i, j) = LineInput(intFileNo)
                        Do
                            sIniEntry = LineInput(intFileNo)
                            If sIniEntry = StaticTables.TextValueN Then
                                Exit Do
                            End If
                            ReportHelpers.rSmQhNPpq9(i, j) = ReportHelpers.rSmQhNPpq9(i, j) & vbNewLine & sIniEntry
                        Loop

                        ReportHelpers.cevQsqbKSv(i, j) = LineInput(intFileNo)
                        ReportHelpers.w8XQI5dNln(i, j) = LineInput(intFileNo)
                        ReportHelpers.Qp2QemVnt3(i, j) = LineInput(intFileNo)
                        ReportHelpers.IumQDFeEYD(i, j) = LineInput(intFileNo)
                        ReportHelpers.NxbQiKVt0M(i, j) = LineInput(intFileNo)
                        ReportHelpers.aXfQKYXG7C(i, j) = LineInput(intFileNo)
                        ReportHelpers.Hf8Qx3BHXF(i, j) = LineInput(intFileNo)
                        Do
                            sIniEntry = LineInput(intFileNo)
                            If sIniEntry = StaticTables.TextValueN Then
                                Exit Do
                            End If
                            ReportHelpers.Hf8Qx3BHXF(i, j) = ReportHelpers.Hf8Qx3BHXF(i, j) & vbNewLine & sIniEntry
                        Loop

                        ' This line separates the two halves of the column record and is not
                        ' stored.
                        sIniEntry = LineInput(intFileNo)
                        ReportHelpers.NoqQYlOJEA(i, j) = LineInput(intFileNo)
                        ReportHelpers.YdmQNH4GUN(i, j) = LineInput(intFileNo)
                        ReportHelpers.m2JQGGweWB(i, j) = LineInput(intFileNo)
                        ReportHelpers.dYtQ8Z9mQK(i, j) = LineInput(intFileNo)
                        ReportHelpers.v9nQTnUZMJ(i, j) = LineInput(intFileNo)
                        ReportHelpers.T2MQEMoMWk(i, j) = LineInput(intFileNo)

                        ReportHelpers.rLxQPNcsGH(i, j) = LineInput(intFileNo)
                        ReportHelpers.KRIQ6buUIP(i, j) = LineInput(intFileNo)

                        ReportHelpers.vCFQW5D8y2(i, j) = LineInput(intFileNo)

                        Do
                            sIniEntry = LineInput(intFileNo)
                            If sIniEntry = StaticTables.TextValueN Then
                                Exit Do
                            End If
                            ReportHelpers.vCFQW5D8y2(i, j) = ReportHelpers.vCFQW5D8y2(i, j) & vbNewLine & sIniEntry
                        Loop

                        ReportHelpers.DIgQHPuYwH(i, j) = LineInput(intFileNo)
                        ReportHelpers.RnDQaVexiy(i, j) = LineInput(intFileNo)

                        Do
                            sIniEntry = LineInput(intFileNo)
                            If sIniEntry = StaticTables.TextValueN Then
                                Exit Do
                            End If
                            ReportHelpers.RnDQaVexiy(i, j) = ReportHelpers.RnDQaVexiy(i, j) & vbNewLine & sIniEntry
                        Loop

                        ReportHelpers.FCQQkYN287(i, j) = LineInput(intFileNo)
                        ReportHelpers.tkEQ0MNSb2(i, j) = LineInput(intFileNo)
                        ReportHelpers.p70Q5k70q2(i, j) = LineInput(intFileNo)

                        Do
                            sIniEntry = LineInput(intFileNo)
                            If sIniEntry = StaticTables.TextValueN Then
                                Exit Do
                            End If
                            ReportHelpers.p70Q5k70q2(i, j) = ReportHelpers.p70Q5k70q2(i, j) & vbNewLine & sIniEntry
                        Loop

                        ReportHelpers.CscQypKbPD(i, j) = LineInput(intFileNo)
                        Dim beforerep As String = LineInput(intFileNo)
                        ReportHelpers.Modes(i, j) = LineInput(intFileNo)
                        ' An empty mode or "NONE" is stored as "TAKEN", so later code never sees
                        ' those two values in Modes.
                        If ReportHelpers.Modes(i, j) = "" Or ReportHelpers.Modes(i, j) = "NONE" Then
                            ReportHelpers.Modes(i, j) = "TAKEN"
                        End If
                        ReportHelpers.lSCQBdxMNo(i, j) = LineInput(intFileNo)
                        Do
                            sIniEntry = LineInput(intFileNo)
                            If sIniEntry = StaticTables.TextValueN Then
                                Exit Do
                            End If
                            ReportHelpers.lSCQBdxMNo(i, j) = ReportHelpers.lSCQBdxMNo(i, j) & vbNewLine & sIniEntry
                        Loop
                    Next
                End If
            Next
        End If

        ' The file is closed and the handler is cleared before anything else runs. Errors from the
        ' resets or from WriteSpecFile then reach the caller directly instead of jumping to
        ' readerror, which would close this file number a second time.
        FileSystem.FileClose(intFileNo)
        On Error GoTo 0
        ReportHelpers.JYaQJOpoj1 = "" 'No measures table

        ' These per-group and per-column fields are not read from the file. They are reset for
        ' indices 1 through each group's column count, so stale values from an earlier load do not
        ' carry over.
        If ReportHelpers.GroupCount > 0 Then
            For i = 1 To ReportHelpers.GroupCount
                ReportHelpers.YfbQUPWiuP(i) = ""
                ReportHelpers.sEOQ4ATfdO(i) = ""
                ReportHelpers.XKjQrCGJHN(i) = ""
                If ReportHelpers.ColumnCounts(i) > 0 Then
                    For j = 1 To ReportHelpers.ColumnCounts(i)
                        ReportHelpers.JXVQfL7rmT(i, j) = "NOT GIVEN"
                        ReportHelpers.QVpQ9Tb5A1(i, j) = ""
                        ReportHelpers.iK0QtJAGQx(i, j) = ""
                    Next
                End If
            Next
        End If

        ' WriteSpecFile runs only after every shared field has been loaded and reset.
        StaticTables.TextValueGK = ""
        WriteSpecFile()

        ' Exit Sub keeps the normal path from falling into the error handlers below.
        Exit Sub
nexfileexists:
        ' Resume Next continues at the statement after the failed FileOpen, where x is tested.
        x = 1
        Resume Next
' Reached when reading the file fails: it is closed before the error goes on to the caller.
readerror:
        ' The exception is captured before FileClose is called, so what is rethrown is the
        ' original read failure.
        Dim readException As Exception = Err.GetException()
        FileSystem.FileClose(intFileNo)
        Throw readException

    End Sub


End Module
End Namespace

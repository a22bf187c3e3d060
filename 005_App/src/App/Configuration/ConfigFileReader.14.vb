Imports RALVORIA.Asbestos.Investigation

Namespace App.Configuration
Partial Module ConfigFileReader

    ''' <summary>
    ''' Loads a survey specification file ([SPEC]) as WriteSpecFile writes it, value by value in the same
    ''' order. ProcessModeSix reads each value from its own line; ProcessModeSeven also takes the
    ''' lines up to the marker line that follows a value (ReadMultiLineEntry's multi-line form).
    ''' </summary>
    Public Sub ProcessModeSix()
        ' Single-line form: each marked value is one line, and ReadMarkedEntry reads and drops the
        ' marker line that follows it.
        ReadSpecFile(False)
    End Sub

    ''' <summary>
    ''' Multi-line form: a marked value may run over several lines up to its marker. Unmarked values
    ''' are read the same way as in ProcessModeSix.
    ''' </summary>
    Public Sub ProcessModeSeven()
        ReadSpecFile(True)
    End Sub

    ''' <summary>
    ''' Reads a line of two values split on the first "|".
    ''' </summary>
    Private Sub ReadPairLine(ByRef fileNumber As Short, ByRef first As String, ByRef second As String)
        Dim lineText As String = ""
        ' The pair is read as one ordinary entry and only then split.
        ReadMultiLineEntry(fileNumber, lineText)
        ' Only the first "|" splits the line. For example, "A|B|C" gives first "A" and second
        ' "B|C".
        Dim pos As Integer = InStr(lineText, "|")
        If pos > 0 Then
            first = Left(lineText, pos - 1)
            second = Mid(lineText, pos + 1)
        Else
            ' With no "|", the whole entry goes to first and second is cleared, so second never
            ' keeps an older value.
            first = lineText
            second = ""
        End If
    End Sub

    ''' <summary>
    ''' Reads a value that the writer ends with a marker line: the multi-line form takes the lines up
    ''' to the marker, the single-line form skips it.
    ''' </summary>
    Private Sub ReadMarkedEntry(ByRef fileNumber As Short, ByRef value As String, ByVal multiLine As Boolean)
        ' Both forms read through ReadMultiLineEntry. The flag alone decides whether the lines up
        ' to the marker are taken into value.
        ReadMultiLineEntry(fileNumber, value, multiLine)
        ' In the single-line form the marker line still follows the value, so it is read and
        ' dropped here. Without this, every later value would be read one line too early.
        If Not multiLine Then LineInput(fileNumber)
    End Sub

    ''' <summary>
    ''' Values are read in the fixed order of the file and carry no keys. A read added, dropped or
    ''' moved here must be matched in WriteSpecFile, or each later value lands in the wrong field.
    ''' Both modes share this body and differ only in how ReadMarkedEntry treats marked values.
    ''' </summary>
    Private Sub ReadSpecFile(ByVal multiLine As Boolean)
        Dim fileNumber As Short
        ' Count runs over flat lists, CountSubst over groups, and SubCount over the columns within
        ' a group.
        Dim CountSubst, Count, SubCount As Integer
        ' Holds one packed number until it is split into two short values.
        Dim combined As Integer
        ' Largest column count met so far. It starts at 0, so the first group with any columns
        ' triggers a grid resize.
        Dim maxColumns As Short = 0

        ' FreeFile gives a file number that is not in use, so this read does not clash with other
        ' open files.
        fileNumber = FreeFile()
        ' TextValueAG holds the path of the specification file, which is opened for reading only.
        FileOpen(fileNumber, LookupTables.StaticTables.TextValueAG, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
        ' The Finally block closes the file even when a read throws, for example when the file
        ' ends early. The exception then leaves this method, so the plan selection and the
        ' write-back below do not run. Values read before the failure stay in the shared fields.
        Try
        ' The two opening lines are skipped and not kept.
        LineInput(fileNumber)
        LineInput(fileNumber)
        ' From here on, each call fills one shared field from the next entry of the file, in the
        ' order the writer uses.
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueBB)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueAS)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.pDG7AcNOqT)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueHL)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.BTxFw2r4yC)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.N5mFcajkyR)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.QgiF52LdVN)
        ' One line that holds two values, split on its first "|".
        ReadPairLine(fileNumber, LookupTables.StaticTables.TextValueAW, LookupTables.StaticTables.TextValueBD)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.FYRFqPvpl8)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.NZ8FjkfZyq)
        ' The first value that the writer ends with a marker line. Mode six reads one line and
        ' drops the marker; mode seven takes the lines up to it.
        ReadMarkedEntry(fileNumber, LookupTables.StaticTables.TextValueAY, multiLine)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueE)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueF)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueAU)
        ReadPairLine(fileNumber, LookupTables.StaticTables.TextValueAZ, LookupTables.StaticTables.TextValueG)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.npHFFhsmcH)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.lipF7XmwAo)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.J22FQB5wsV)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.WH2FmMHDZ3)
        ReadMarkedEntry(fileNumber, AsbestosReportTools.ReportHelpers.mYQF2xDige, multiLine)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.LpnFpjk90u)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.CNOFaxBKIp)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.aQSFhRrtNa)
        ReadMarkedEntry(fileNumber, AsbestosReportTools.ReportHelpers.I0sF11jKXv, multiLine)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.EgNFKyCHbU)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.NaIFx6TS1c)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.zxsFipdHbR)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.apjFYJeE0Z)
        ReadMarkedEntry(fileNumber, AsbestosReportTools.ReportHelpers.VKLFG2wAD2, multiLine)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.BmcF82Qkhu)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.l0GFNUnq5K)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.gbVFTiGGX8)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.p3sFP2GwcR)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.BjjFHkAjX2)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.eGoFEfC77A)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.z7eF6UwVXd)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.NyPFsCDeEw)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.RitFetMRCY)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.QeCFD9JqrR)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.DPyFIe2j0w)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueBX)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.puf7z5KK3t)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueCW)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.qsLFBtmv9J)
        ' Six marked values in a row, each followed by its own marker line.
        ReadMarkedEntry(fileNumber, AsbestosReportTools.ReportHelpers.oEgFZmKDYI, multiLine)
        ReadMarkedEntry(fileNumber, LookupTables.StaticTables.TextValueGD, multiLine)
        ReadMarkedEntry(fileNumber, LookupTables.StaticTables.TextValueFR, multiLine)
        ReadMarkedEntry(fileNumber, LookupTables.StaticTables.Uabi0Hk2Nv, multiLine)
        ReadMarkedEntry(fileNumber, LookupTables.StaticTables.TextValueFU, multiLine)
        ReadMarkedEntry(fileNumber, LookupTables.StaticTables.TextValueFW, multiLine)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueFX)
        ReadMarkedEntry(fileNumber, LookupTables.StaticTables.TextValueFY, multiLine)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueFZ)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueFQ)
        ReadMarkedEntry(fileNumber, LookupTables.StaticTables.TextValueFS, multiLine)
        ' Slot 1 of TextSlotsBT and TextSlotsBU is filled here, before any group. Slots 2 and up
        ' are filled per group further down.
        ReadMarkedEntry(fileNumber, LookupTables.StaticTables.TextSlotsBT(1), multiLine)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextSlotsBU(1))
        ' One number packs two values: its first digit and the digits after it.
        ReadIntegerLine(fileNumber, combined)
        ' For example, 312 becomes "312", which gives ShortSlotJ = 3 and ShortSlotV = 12. For 7
        ' the rest is empty, and Val gives ShortSlotV = 0.
        LookupTables.StaticTables.ShortSlotJ = Val(Left(CStr(combined), 1))
        LookupTables.StaticTables.ShortSlotV = Val(Mid(CStr(combined), 2))
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueDI)
        ' ShortSlotK is a single value. The ShortSlotU that follows is a record count.
        ReadShortLine(fileNumber, LookupTables.StaticTables.ShortSlotK)
        ReadShortLine(fileNumber, LookupTables.StaticTables.ShortSlotU)
        ' The three arrays are resized only when the count is positive; with 0 they are left as
        ' they were. ReDim without Preserve clears them, and index 0 stays unused because reads
        ' start at 1.
        If LookupTables.StaticTables.ShortSlotU > 0 Then
            ReDim LookupTables.StaticTables.TextSlotsDA(LookupTables.StaticTables.ShortSlotU)
            ReDim LookupTables.StaticTables.TextSlotsDB(LookupTables.StaticTables.ShortSlotU)
            ReDim LookupTables.StaticTables.TextSlotsDC(LookupTables.StaticTables.ShortSlotU)
            ' Records are interleaved. A count of 2 reads DA(1), DB(1), DC(1), then DA(2), DB(2),
            ' DC(2).
            For Count = 1 To LookupTables.StaticTables.ShortSlotU
                ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextSlotsDA(Count))
                ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextSlotsDB(Count))
                ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextSlotsDC(Count))
            Next
        End If
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueGE)
        ReadMarkedEntry(fileNumber, LookupTables.StaticTables.TextValueGF, multiLine)
        ' A count-led list: the count line, then one entry per item into TextSlotsDS(1) to
        ' TextSlotsDS(count).
        ReadIntegerLine(fileNumber, LookupTables.StaticTables.TextSlotsDSCount)
        If LookupTables.StaticTables.TextSlotsDSCount > 0 Then
            ReDim LookupTables.StaticTables.TextSlotsDS(LookupTables.StaticTables.TextSlotsDSCount)
            For Count = 1 To LookupTables.StaticTables.TextSlotsDSCount
                ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextSlotsDS(Count))
            Next
        End If
        ReadShortLine(fileNumber, LookupTables.StaticTables.ShortSlotAG)
        ' Same pattern: a positive count resizes TextSlotsDT and reads that many entries.
        If LookupTables.StaticTables.ShortSlotAG > 0 Then
            ReDim LookupTables.StaticTables.TextSlotsDT(LookupTables.StaticTables.ShortSlotAG)
            For Count = 1 To LookupTables.StaticTables.ShortSlotAG
                ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextSlotsDT(Count))
            Next
        End If
        ' ShortSlotAH is a single value, not a count, and no list follows it. The same holds for
        ' ShortSlotAJ below.
        ReadShortLine(fileNumber, LookupTables.StaticTables.ShortSlotAH)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueHN)
        ReadShortLine(fileNumber, LookupTables.StaticTables.ShortSlotAI)
        If LookupTables.StaticTables.ShortSlotAI > 0 Then
            ReDim LookupTables.StaticTables.TextSlotsDU(LookupTables.StaticTables.ShortSlotAI)
            For Count = 1 To LookupTables.StaticTables.ShortSlotAI
                ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextSlotsDU(Count))
            Next
        End If
        ReadShortLine(fileNumber, LookupTables.StaticTables.ShortSlotAJ)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueHO)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueGG)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueGH)
        ' Count for seven parallel arrays. Each record gives one value to each array, in the order
        ' below.
        ReadShortLine(fileNumber, LookupTables.StaticTables.ShortSlotAA)
        If LookupTables.StaticTables.ShortSlotAA > 0 Then
            ReDim LookupTables.StaticTables.TextSlotsDH(LookupTables.StaticTables.ShortSlotAA)
            ReDim LookupTables.StaticTables.pK3KecuLgJ(LookupTables.StaticTables.ShortSlotAA)
            ReDim LookupTables.StaticTables.TextSlotsDJ(LookupTables.StaticTables.ShortSlotAA)
            ReDim LookupTables.StaticTables.TextSlotsDK(LookupTables.StaticTables.ShortSlotAA)
            ReDim LookupTables.StaticTables.TextSlotsDL(LookupTables.StaticTables.ShortSlotAA)
            ReDim LookupTables.StaticTables.TextSlotsDM(LookupTables.StaticTables.ShortSlotAA)
            ReDim LookupTables.StaticTables.mBOKY2dAtb(LookupTables.StaticTables.ShortSlotAA)
            For Count = 1 To LookupTables.StaticTables.ShortSlotAA
                ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextSlotsDH(Count))
                ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.pK3KecuLgJ(Count))
                ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextSlotsDJ(Count))
                ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextSlotsDK(Count))
                ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextSlotsDL(Count))
                ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextSlotsDM(Count))
                ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.mBOKY2dAtb(Count))
            Next
        End If
        ' Three more count-led lists follow, each a count line then that many entries.
        ReadShortLine(fileNumber, LookupTables.StaticTables.ShortSlotAC)
        If LookupTables.StaticTables.ShortSlotAC > 0 Then
            ReDim LookupTables.StaticTables.TextSlotsDO(LookupTables.StaticTables.ShortSlotAC)
            For Count = 1 To LookupTables.StaticTables.ShortSlotAC
                ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextSlotsDO(Count))
            Next
        End If
        ReadShortLine(fileNumber, LookupTables.StaticTables.ShortSlotAD)
        If LookupTables.StaticTables.ShortSlotAD > 0 Then
            ReDim LookupTables.StaticTables.TextSlotsDP(LookupTables.StaticTables.ShortSlotAD)
            For Count = 1 To LookupTables.StaticTables.ShortSlotAD
                ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextSlotsDP(Count))
            Next
        End If
        ReadShortLine(fileNumber, LookupTables.StaticTables.ShortSlotAE)
        If LookupTables.StaticTables.ShortSlotAE > 0 Then
            ReDim LookupTables.StaticTables.TextSlotsDQ(LookupTables.StaticTables.ShortSlotAE)
            For Count = 1 To LookupTables.StaticTables.ShortSlotAE
                ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextSlotsDQ(Count))
            Next
        End If
        ' This line and the one after the next value are read without being kept. They must stay
        ' in step with the writer.
        LineInput(fileNumber)
        ReadMarkedEntry(fileNumber, AsbestosReportTools.ReportHelpers.NXCFvF3R2k, multiLine)
        LineInput(fileNumber)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueGZ)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.aonFXqIxsN)
        ' N5mFcajkyR was read once before, and this later read overwrites it. The earlier read is
        ' still needed to keep the position right. The same holds for QgiF52LdVN, BTxFw2r4yC,
        ' TextValueBD and TextValueFT further down.
        ReadMarkedEntry(fileNumber, AsbestosReportTools.ReportHelpers.N5mFcajkyR, multiLine)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.lqTFSprbj8)
        ' TextValueCX is the key used after the file is closed to pick the investigation plan.
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueCX)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueHP)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueHQ)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueHT)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueHU)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueHS)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueHV)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueHR)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.cerx6QGlpo)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueIH)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueIL)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueIM)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueIK)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueIN)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueIJ)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueIO)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueII)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.ObjectSlotDE)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueIS)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueIT)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueIR)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueIU)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueIQ)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueIV)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueIY)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueIZ)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueIX)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueJA)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueIW)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueJB)
        ' ShortSlotL and ShortSlotM sit between text values as single values, not counts.
        ReadShortLine(fileNumber, LookupTables.StaticTables.ShortSlotL)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.eovequfSEC)
        ReadShortLine(fileNumber, LookupTables.StaticTables.ShortSlotM)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueFT)
        ReadMarkedEntry(fileNumber, AsbestosReportTools.ReportHelpers.QgiF52LdVN, multiLine)
        ' PrimaryPath is read here, and SecondaryPath is the last value read before the file is
        ' closed.
        ReadMultiLineEntry(fileNumber, PrimaryPath)
        ReadMarkedEntry(fileNumber, AsbestosReportTools.ReportHelpers.eNvFyYXbte, multiLine)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueB)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueA)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueC)
        ReadMarkedEntry(fileNumber, AsbestosReportTools.ReportHelpers.JoSF0k6wj3, multiLine)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.toimlAxYd7)
        ReadMarkedEntry(fileNumber, AsbestosReportTools.ReportHelpers.BTxFw2r4yC, multiLine)
        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.JYaQJOpoj1)
        ReadMarkedEntry(fileNumber, LookupTables.StaticTables.TextValueGK, multiLine)
        ' A skipped line, then the number of groups.
        LineInput(fileNumber)
        ReadShortLine(fileNumber, AsbestosReportTools.ReportHelpers.GroupCount)
        ' The per-group arrays are resized after GroupCount is known and before any group value is
        ' stored, even when GroupCount is 0.
        AsbestosReportTools.ReportHelpers.ResizeStringArrays()
        If AsbestosReportTools.ReportHelpers.GroupCount > 0 Then
            For CountSubst = 1 To AsbestosReportTools.ReportHelpers.GroupCount
                ' Each group block begins with a line that is skipped.
                LineInput(fileNumber)
                ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.Labels(CountSubst))
                ReadMarkedEntry(fileNumber, AsbestosReportTools.ReportHelpers.amcFUNtE53(CountSubst), multiLine)
                ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.iC7F4bccI1(CountSubst))
                ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.z8LFrPnhHP(CountSubst))
                ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.A7nF9FZKyD(CountSubst))
                ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.MSCQpQsVS3(CountSubst))
                ReadMarkedEntry(fileNumber, AsbestosReportTools.ReportHelpers.wn9Qm1brG1(CountSubst), multiLine)
                ' Group n uses slot n + 1 of TextSlotsBT and TextSlotsBU, because slot 1 was
                ' filled before the groups: group 1 goes to slot 2, group 3 to slot 4. These
                ' arrays are not resized here, so their upper bound must be at least GroupCount +
                ' 1.
                ReadMarkedEntry(fileNumber, LookupTables.StaticTables.TextSlotsBT(CountSubst + 1), multiLine)
                ReadMarkedEntry(fileNumber, LookupTables.StaticTables.TextSlotsBU(CountSubst + 1), multiLine)
                ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.YfbQUPWiuP(CountSubst))
                ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.sEOQ4ATfdO(CountSubst))
                ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.XKjQrCGJHN(CountSubst))
                ' The group's column count decides how many column blocks follow it.
                ReadShortLine(fileNumber, AsbestosReportTools.ReportHelpers.ColumnCounts(CountSubst))
                ' ResizeGridArrays is called only when a group has more columns than any group
                ' before it. For groups with 3, 2 and 5 columns, it runs with 3 at the first
                ' group, not at the second, and with 5 at the third.
                If AsbestosReportTools.ReportHelpers.ColumnCounts(CountSubst) > maxColumns Then
                    maxColumns = AsbestosReportTools.ReportHelpers.ColumnCounts(CountSubst)
                    AsbestosReportTools.ReportHelpers.ResizeGridArrays(maxColumns)
                End If
                ' A group with 0 columns has no column blocks in the file.
                If AsbestosReportTools.ReportHelpers.ColumnCounts(CountSubst) > 0 Then
                    For SubCount = 1 To AsbestosReportTools.ReportHelpers.ColumnCounts(CountSubst)
                        ' Each column block begins with a skipped line, and two more skipped lines
                        ' further down split it into parts.
                        LineInput(fileNumber)
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.Suffixes(CountSubst, SubCount))
                        ReadMarkedEntry(fileNumber, AsbestosReportTools.ReportHelpers.rSmQhNPpq9(CountSubst, SubCount), multiLine)
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.cevQsqbKSv(CountSubst, SubCount))
                        ReadMarkedEntry(fileNumber, AsbestosReportTools.ReportHelpers.w8XQI5dNln(CountSubst, SubCount), multiLine)
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.JXVQfL7rmT(CountSubst, SubCount))
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.QVpQ9Tb5A1(CountSubst, SubCount))
                        ReadMarkedEntry(fileNumber, AsbestosReportTools.ReportHelpers.iK0QtJAGQx(CountSubst, SubCount), multiLine)
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.SFw2afb8qi(CountSubst, SubCount))
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.Qp2QemVnt3(CountSubst, SubCount))
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.IumQDFeEYD(CountSubst, SubCount))
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.NxbQiKVt0M(CountSubst, SubCount))
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.aXfQKYXG7C(CountSubst, SubCount))
                        ReadMarkedEntry(fileNumber, AsbestosReportTools.ReportHelpers.Hf8Qx3BHXF(CountSubst, SubCount), multiLine)
                        ' Second skipped line inside the column block.
                        LineInput(fileNumber)
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.NoqQYlOJEA(CountSubst, SubCount))
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.zPUQuK7BrW(CountSubst, SubCount))
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.V2DQRBy05T(CountSubst, SubCount))
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.fv0QgXk6LI(CountSubst, SubCount))
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.YdmQNH4GUN(CountSubst, SubCount))
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.m2JQGGweWB(CountSubst, SubCount))
                        ReadMarkedEntry(fileNumber, AsbestosReportTools.ReportHelpers.dYtQ8Z9mQK(CountSubst, SubCount), multiLine)
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.EeGQlaZIhw(CountSubst, SubCount))
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.P7iQ3a0U3o(CountSubst, SubCount))
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.v9nQTnUZMJ(CountSubst, SubCount))
                        ReadMarkedEntry(fileNumber, AsbestosReportTools.ReportHelpers.T2MQEMoMWk(CountSubst, SubCount), multiLine)
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.xL22keksGl(CountSubst, SubCount))
                        ReadMarkedEntry(fileNumber, AsbestosReportTools.ReportHelpers.dee2uj5yjq(CountSubst, SubCount), multiLine)
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.rLxQPNcsGH(CountSubst, SubCount))
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.KRIQ6buUIP(CountSubst, SubCount))
                        ReadMarkedEntry(fileNumber, AsbestosReportTools.ReportHelpers.vCFQW5D8y2(CountSubst, SubCount), multiLine)
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.DIgQHPuYwH(CountSubst, SubCount))
                        ReadMarkedEntry(fileNumber, AsbestosReportTools.ReportHelpers.RnDQaVexiy(CountSubst, SubCount), multiLine)
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.FCQQkYN287(CountSubst, SubCount))
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.tkEQ0MNSb2(CountSubst, SubCount))
                        ReadMarkedEntry(fileNumber, AsbestosReportTools.ReportHelpers.p70Q5k70q2(CountSubst, SubCount), multiLine)
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.CscQypKbPD(CountSubst, SubCount))
                        ' Third skipped line inside the column block, before its last four values.
                        LineInput(fileNumber)
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.Modes(CountSubst, SubCount))
                        ReadMarkedEntry(fileNumber, AsbestosReportTools.ReportHelpers.lSCQBdxMNo(CountSubst, SubCount), multiLine)
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.jVBQOoqlmb(CountSubst, SubCount))
                        ReadMarkedEntry(fileNumber, AsbestosReportTools.ReportHelpers.zQgQAn3yPE(CountSubst, SubCount), multiLine)
                    Next
                End If
            Next
        End If
        ' General values that come after all groups.
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueBH)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueBG)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueBI)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueBF)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueBJ)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueBK)
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueBL)
        ' TextValueBD was first filled as the second half of a pair line; this later value
        ' replaces it.
        ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextValueBD)
        ' TextValueFT was read earlier too, and this value replaces that one.
        ReadMarkedEntry(fileNumber, LookupTables.StaticTables.TextValueFT, multiLine)
        ' A second pass over groups and columns reads one value per column. It goes group by
        ' group, then column by column, using the ColumnCounts from the first pass, so a group
        ' with 0 columns adds no entries here.
        If AsbestosReportTools.ReportHelpers.GroupCount > 0 Then
            For CountSubst = 1 To AsbestosReportTools.ReportHelpers.GroupCount
                If AsbestosReportTools.ReportHelpers.ColumnCounts(CountSubst) > 0 Then
                    For SubCount = 1 To AsbestosReportTools.ReportHelpers.ColumnCounts(CountSubst)
                        ReadMultiLineEntry(fileNumber, AsbestosReportTools.ReportHelpers.uUQQwM4gpr(CountSubst, SubCount))
                    Next
                End If
            Next
        End If
        ' A count read as an integer line, as for TextSlotsDS, then one entry per item.
        ReadIntegerLine(fileNumber, LookupTables.StaticTables.TextSlotsBXCount)
        If LookupTables.StaticTables.TextSlotsBXCount > 0 Then
            ReDim LookupTables.StaticTables.TextSlotsBX(LookupTables.StaticTables.TextSlotsBXCount)
            For Count = 1 To LookupTables.StaticTables.TextSlotsBXCount
                ReadMultiLineEntry(fileNumber, LookupTables.StaticTables.TextSlotsBX(Count))
            Next
        End If
        ReadMultiLineEntry(fileNumber, SecondaryPath)
        Finally
        ' Runs on success and on failure alike, so the file number is always released.
        FileClose(fileNumber)
        End Try
        ' The report takes the project's investigation plan: of the plans that LoadReport read, the
        ' one whose UniqueID RALVORIA.Reporting's CreateReportASBFile writes as TextValueCX.
        If Not IsNothing(AsbestosFunctionsHelper.Functions) Then CurrentIndex = AsbestosFunctionsHelper.Functions.GetInvestigationPlanSelected(LookupTables.StaticTables.TextValueCX, "", False, AsbestosFunctionsHelper.PlanCount, AsbestosFunctionsHelper.InvestigationPlans, "")
        ' Cleared before WriteSpecFile runs, so that call and any later reader of the field see it
        ' empty.
        LookupTables.StaticTables.TextValueGK = ""
        ' Every load that reaches this point, in either mode, ends with WriteSpecFile, after the
        ' file is closed and TextValueGK is cleared.
        WriteSpecFile()
    End Sub

End Module
End Namespace

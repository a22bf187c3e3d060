' Serializes shared state held in LookupTables.StaticTables and AsbestosReportTools.ReportHelpers
' into a line-oriented text file at the path in TextValueAG, writing one value per line through
' the Visual Basic file-number API. The layout runs in this order: a header line, a long block of
' fixed scalar values, several lists that each start with their count, a section introduced by
' "0,[OKFIL]", a nested group/column section introduced by "0,[HUATTR]", trailing scalars, one
' value per group/column cell, another counted list, and finally SecondaryPath. Nothing but
' position identifies a value, so the sequence of PrintLine calls is itself the file format. The
' file's read-only attribute is cleared before writing and set again after closing.
Namespace App.Configuration
    Partial Module ConfigFileReader

        ''' <summary>
        ''' Reads every field it writes from the two shared modules, so they must be fully populated
        ''' before the call, and it alters one of them: blank or "Abater" entries of
        ''' ReportHelpers.Modes are overwritten in place. The target file must already exist,
        ''' because SetAttr is called on it before it is opened.
        ''' </summary>
        Public Sub WriteSpecFile()
            ' An exact match on "Cancel" returns before anything is touched, so the existing file
            ' keeps both its contents and its read-only attribute.
            If LookupTables.StaticTables.TextValueHH = "Cancel" Then
                Exit Sub
            End If


            ' All locals are late-bound Object. Count serves as the loop variable for every
            ' single-level list below and is reset by each For, while CountSubst and SubCount
            ' drive the nested group/column loops.
            Dim s As Object
            Dim CountSubst As Object
            Dim Count As Object
            Dim SubCount As Object

            Dim T As Object, Y As Object
            ' FreeFile returns a file number not currently in use; s carries it through every
            ' PrintLine and the closing FileClose.
            s = FreeFile()
            SetAttr(LookupTables.StaticTables.TextValueAG, vbNormal)

            ' Opening with OpenMode.Output truncates the file, so each run replaces the whole
            ' previous contents rather than appending.
            FileOpen(s, LookupTables.StaticTables.TextValueAG, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
            ' The header line is TextValueN trimmed of surrounding spaces with "[SPEC]" appended.
            ' Everywhere else in this method TextValueN is written untrimmed as a line of its own.
            PrintLine(s, Trim(LookupTables.StaticTables.TextValueN) + "[SPEC]")
            PrintLine(s, "TF,string,255")
            PrintLine(s, LookupTables.StaticTables.TextValueBB)
            PrintLine(s, LookupTables.StaticTables.TextValueAS)
            PrintLine(s, AsbestosReportTools.ReportHelpers.pDG7AcNOqT)
            PrintLine(s, LookupTables.StaticTables.TextValueHL)
            PrintLine(s, AsbestosReportTools.ReportHelpers.BTxFw2r4yC)
            PrintLine(s, AsbestosReportTools.ReportHelpers.N5mFcajkyR)
            PrintLine(s, AsbestosReportTools.ReportHelpers.QgiF52LdVN)
            PrintLine(s, LookupTables.StaticTables.TextValueAW + "|" + LookupTables.StaticTables.TextValueBD)
            PrintLine(s, AsbestosReportTools.ReportHelpers.FYRFqPvpl8)
            PrintLine(s, AsbestosReportTools.ReportHelpers.NZ8FjkfZyq)
            PrintLine(s, LookupTables.StaticTables.TextValueAY)
            ' From here on, TextValueN is written as a standalone line between many fields, so
            ' each of these repetitions takes a fixed line position in the layout.
            PrintLine(s, LookupTables.StaticTables.TextValueN)
            PrintLine(s, LookupTables.StaticTables.TextValueE)
            PrintLine(s, LookupTables.StaticTables.TextValueF)
            PrintLine(s, LookupTables.StaticTables.TextValueAU)
            PrintLine(s, LookupTables.StaticTables.TextValueAZ + "|" + LookupTables.StaticTables.TextValueG)
            PrintLine(s, AsbestosReportTools.ReportHelpers.npHFFhsmcH)
            PrintLine(s, AsbestosReportTools.ReportHelpers.lipF7XmwAo)
            PrintLine(s, AsbestosReportTools.ReportHelpers.J22FQB5wsV)
            PrintLine(s, AsbestosReportTools.ReportHelpers.WH2FmMHDZ3)
            PrintLine(s, AsbestosReportTools.ReportHelpers.mYQF2xDige)
            PrintLine(s, LookupTables.StaticTables.TextValueN)
            PrintLine(s, AsbestosReportTools.ReportHelpers.LpnFpjk90u)
            PrintLine(s, AsbestosReportTools.ReportHelpers.CNOFaxBKIp)
            PrintLine(s, AsbestosReportTools.ReportHelpers.aQSFhRrtNa)
            PrintLine(s, AsbestosReportTools.ReportHelpers.I0sF11jKXv)
            PrintLine(s, LookupTables.StaticTables.TextValueN)
            PrintLine(s, AsbestosReportTools.ReportHelpers.EgNFKyCHbU)
            PrintLine(s, AsbestosReportTools.ReportHelpers.NaIFx6TS1c)
            PrintLine(s, AsbestosReportTools.ReportHelpers.zxsFipdHbR)
            PrintLine(s, AsbestosReportTools.ReportHelpers.apjFYJeE0Z)
            PrintLine(s, AsbestosReportTools.ReportHelpers.VKLFG2wAD2)
            PrintLine(s, LookupTables.StaticTables.TextValueN)
            PrintLine(s, AsbestosReportTools.ReportHelpers.BmcF82Qkhu)
            PrintLine(s, AsbestosReportTools.ReportHelpers.l0GFNUnq5K)
            PrintLine(s, AsbestosReportTools.ReportHelpers.gbVFTiGGX8)
            PrintLine(s, AsbestosReportTools.ReportHelpers.p3sFP2GwcR)
            PrintLine(s, AsbestosReportTools.ReportHelpers.BjjFHkAjX2)
            PrintLine(s, AsbestosReportTools.ReportHelpers.eGoFEfC77A)
            PrintLine(s, AsbestosReportTools.ReportHelpers.z7eF6UwVXd)
            PrintLine(s, AsbestosReportTools.ReportHelpers.NyPFsCDeEw)
            PrintLine(s, AsbestosReportTools.ReportHelpers.RitFetMRCY)
            PrintLine(s, AsbestosReportTools.ReportHelpers.QeCFD9JqrR)
            PrintLine(s, AsbestosReportTools.ReportHelpers.DPyFIe2j0w)
            PrintLine(s, LookupTables.StaticTables.TextValueBX)
            PrintLine(s, AsbestosReportTools.ReportHelpers.puf7z5KK3t)
            PrintLine(s, LookupTables.StaticTables.TextValueCW)
            PrintLine(s, AsbestosReportTools.ReportHelpers.qsLFBtmv9J)
            PrintLine(s, AsbestosReportTools.ReportHelpers.oEgFZmKDYI)
            PrintLine(s, LookupTables.StaticTables.TextValueN)
            PrintLine(s, LookupTables.StaticTables.TextValueGD)
            PrintLine(s, LookupTables.StaticTables.TextValueN)
            PrintLine(s, LookupTables.StaticTables.TextValueFR)
            PrintLine(s, LookupTables.StaticTables.TextValueN)
            PrintLine(s, LookupTables.StaticTables.Uabi0Hk2Nv)
            PrintLine(s, LookupTables.StaticTables.TextValueN)
            PrintLine(s, LookupTables.StaticTables.TextValueFU)
            PrintLine(s, LookupTables.StaticTables.TextValueN)
            PrintLine(s, LookupTables.StaticTables.TextValueFW)
            PrintLine(s, LookupTables.StaticTables.TextValueN)
            PrintLine(s, LookupTables.StaticTables.TextValueFX)
            PrintLine(s, LookupTables.StaticTables.TextValueFY)
            PrintLine(s, LookupTables.StaticTables.TextValueN)
            PrintLine(s, LookupTables.StaticTables.TextValueFZ)
            PrintLine(s, LookupTables.StaticTables.TextValueFQ)
            PrintLine(s, LookupTables.StaticTables.TextValueFS)
            PrintLine(s, LookupTables.StaticTables.TextValueN)
            PrintLine(s, LookupTables.StaticTables.TextSlotsBT(1))
            PrintLine(s, LookupTables.StaticTables.TextValueN)
            PrintLine(s, LookupTables.StaticTables.TextSlotsBU(1))

            ' Str gives non-negative numbers a leading space, which Trim removes, and the two
            ' texts are then concatenated. For example, J=3 and V=12 give "312", and Val writes
            ' 312. Because Val stops at the first character it cannot parse, J=2 and V=-4 give
            ' "2-4", which becomes 2.
            T = Trim(Str(LookupTables.StaticTables.ShortSlotJ)) + Trim(Str(LookupTables.StaticTables.ShortSlotV))
            Y = Val(T)
            PrintLine(s, Y)
            PrintLine(s, LookupTables.StaticTables.TextValueDI)
            PrintLine(s, LookupTables.StaticTables.ShortSlotK)

            ' This count line comes before its items so that the item lines that follow can be
            ' told apart by position. A count of zero or less writes only this line.
            PrintLine(s, LookupTables.StaticTables.ShortSlotU)

            If LookupTables.StaticTables.ShortSlotU > 0 Then
                ' Each entry produces three lines, taken from the parallel arrays DA, DB and DC at
                ' the same 1-based index. All three arrays must reach index ShortSlotU.
                For Count = 1 To LookupTables.StaticTables.ShortSlotU
                    PrintLine(s, LookupTables.StaticTables.TextSlotsDA(Count))
                    PrintLine(s, LookupTables.StaticTables.TextSlotsDB(Count))
                    PrintLine(s, LookupTables.StaticTables.TextSlotsDC(Count))
                Next
            End If
            PrintLine(s, LookupTables.StaticTables.TextValueGE)
            PrintLine(s, LookupTables.StaticTables.TextValueGF)
            PrintLine(s, LookupTables.StaticTables.TextValueN)
            ' Same count-then-items pattern as above, used for the DS list and, below, for the DT,
            ' DU, DO, DP, DQ and BX lists.
            PrintLine(s, LookupTables.StaticTables.TextSlotsDSCount)
            If LookupTables.StaticTables.TextSlotsDSCount > 0 Then
                For Count = 1 To LookupTables.StaticTables.TextSlotsDSCount
                    PrintLine(s, LookupTables.StaticTables.TextSlotsDS(Count))
                Next
            End If
            PrintLine(s, LookupTables.StaticTables.ShortSlotAG)
            If LookupTables.StaticTables.ShortSlotAG > 0 Then
                For Count = 1 To LookupTables.StaticTables.ShortSlotAG
                    PrintLine(s, LookupTables.StaticTables.TextSlotsDT(Count))
                Next
            End If
            ' ShortSlotAH and ShortSlotAJ are written as plain values and have no item lines after
            ' them.
            PrintLine(s, LookupTables.StaticTables.ShortSlotAH)
            PrintLine(s, LookupTables.StaticTables.TextValueHN)
            PrintLine(s, LookupTables.StaticTables.ShortSlotAI)
            If LookupTables.StaticTables.ShortSlotAI > 0 Then
                For Count = 1 To LookupTables.StaticTables.ShortSlotAI
                    PrintLine(s, LookupTables.StaticTables.TextSlotsDU(Count))
                Next
            End If
            PrintLine(s, LookupTables.StaticTables.ShortSlotAJ)
            PrintLine(s, LookupTables.StaticTables.TextValueHO)
            PrintLine(s, LookupTables.StaticTables.TextValueGG)
            PrintLine(s, LookupTables.StaticTables.TextValueGH)
            ' Each AA entry writes seven lines, one from each of seven parallel arrays indexed by
            ' Count. The group therefore takes 7×ShortSlotAA lines after this count; for example,
            ' a count of 2 gives 14 lines.
            PrintLine(s, LookupTables.StaticTables.ShortSlotAA)
            If LookupTables.StaticTables.ShortSlotAA > 0 Then
                For Count = 1 To LookupTables.StaticTables.ShortSlotAA
                    PrintLine(s, LookupTables.StaticTables.TextSlotsDH(Count))
                    PrintLine(s, LookupTables.StaticTables.pK3KecuLgJ(Count))
                    PrintLine(s, LookupTables.StaticTables.TextSlotsDJ(Count))
                    PrintLine(s, LookupTables.StaticTables.TextSlotsDK(Count))
                    PrintLine(s, LookupTables.StaticTables.TextSlotsDL(Count))
                    PrintLine(s, LookupTables.StaticTables.TextSlotsDM(Count))
                    PrintLine(s, LookupTables.StaticTables.mBOKY2dAtb(Count))
                Next
            End If
            PrintLine(s, LookupTables.StaticTables.ShortSlotAC)
            If LookupTables.StaticTables.ShortSlotAC > 0 Then
                For Count = 1 To LookupTables.StaticTables.ShortSlotAC
                    PrintLine(s, LookupTables.StaticTables.TextSlotsDO(Count))
                Next
            End If
            PrintLine(s, LookupTables.StaticTables.ShortSlotAD)
            If LookupTables.StaticTables.ShortSlotAD > 0 Then
                For Count = 1 To LookupTables.StaticTables.ShortSlotAD
                    PrintLine(s, LookupTables.StaticTables.TextSlotsDP(Count))
                Next
            End If
            PrintLine(s, LookupTables.StaticTables.ShortSlotAE)
            If LookupTables.StaticTables.ShortSlotAE > 0 Then
                For Count = 1 To LookupTables.StaticTables.ShortSlotAE
                    PrintLine(s, LookupTables.StaticTables.TextSlotsDQ(Count))
                Next
            End If
            PrintLine(s, "0,[OKFIL]")
            PrintLine(s, AsbestosReportTools.ReportHelpers.NXCFvF3R2k)
            PrintLine(s, LookupTables.StaticTables.TextValueN)
            PrintLine(s, LookupTables.StaticTables.TextValueN)
            PrintLine(s, LookupTables.StaticTables.TextValueGZ)
            PrintLine(s, AsbestosReportTools.ReportHelpers.aonFXqIxsN)
            PrintLine(s, AsbestosReportTools.ReportHelpers.N5mFcajkyR)
            PrintLine(s, LookupTables.StaticTables.TextValueN)
            PrintLine(s, AsbestosReportTools.ReportHelpers.lqTFSprbj8)
            PrintLine(s, LookupTables.StaticTables.TextValueCX)
            PrintLine(s, LookupTables.StaticTables.TextValueHP)
            PrintLine(s, LookupTables.StaticTables.TextValueHQ)
            PrintLine(s, LookupTables.StaticTables.TextValueHT)
            PrintLine(s, LookupTables.StaticTables.TextValueHU)
            PrintLine(s, LookupTables.StaticTables.TextValueHS)
            PrintLine(s, LookupTables.StaticTables.TextValueHV)
            PrintLine(s, LookupTables.StaticTables.TextValueHR)
            PrintLine(s, LookupTables.StaticTables.cerx6QGlpo)
            PrintLine(s, LookupTables.StaticTables.TextValueIH)
            PrintLine(s, LookupTables.StaticTables.TextValueIL)
            PrintLine(s, LookupTables.StaticTables.TextValueIM)
            PrintLine(s, LookupTables.StaticTables.TextValueIK)
            PrintLine(s, LookupTables.StaticTables.TextValueIN)
            PrintLine(s, LookupTables.StaticTables.TextValueIJ)
            PrintLine(s, LookupTables.StaticTables.TextValueIO)
            PrintLine(s, LookupTables.StaticTables.TextValueII)
            PrintLine(s, LookupTables.StaticTables.ObjectSlotDE)
            PrintLine(s, LookupTables.StaticTables.TextValueIS)
            PrintLine(s, LookupTables.StaticTables.TextValueIT)
            PrintLine(s, LookupTables.StaticTables.TextValueIR)
            PrintLine(s, LookupTables.StaticTables.TextValueIU)
            PrintLine(s, LookupTables.StaticTables.TextValueIQ)
            PrintLine(s, LookupTables.StaticTables.TextValueIV)
            PrintLine(s, LookupTables.StaticTables.TextValueIY)
            PrintLine(s, LookupTables.StaticTables.TextValueIZ)
            PrintLine(s, LookupTables.StaticTables.TextValueIX)
            PrintLine(s, LookupTables.StaticTables.TextValueJA)
            PrintLine(s, LookupTables.StaticTables.TextValueIW)
            PrintLine(s, LookupTables.StaticTables.TextValueJB)
            PrintLine(s, LookupTables.StaticTables.ShortSlotL)
            PrintLine(s, LookupTables.StaticTables.eovequfSEC)
            PrintLine(s, LookupTables.StaticTables.ShortSlotM)
            PrintLine(s, LookupTables.StaticTables.TextValueFT)
            PrintLine(s, AsbestosReportTools.ReportHelpers.QgiF52LdVN)
            PrintLine(s, LookupTables.StaticTables.TextValueN)
            PrintLine(s, PrimaryPath)
            PrintLine(s, AsbestosReportTools.ReportHelpers.eNvFyYXbte)
            PrintLine(s, LookupTables.StaticTables.TextValueN)
            PrintLine(s, LookupTables.StaticTables.TextValueB)
            PrintLine(s, LookupTables.StaticTables.TextValueA)
            PrintLine(s, LookupTables.StaticTables.TextValueC)
            PrintLine(s, AsbestosReportTools.ReportHelpers.JoSF0k6wj3)
            PrintLine(s, LookupTables.StaticTables.TextValueN)
            PrintLine(s, LookupTables.StaticTables.toimlAxYd7)
            PrintLine(s, AsbestosReportTools.ReportHelpers.BTxFw2r4yC)
            PrintLine(s, LookupTables.StaticTables.TextValueN)
            PrintLine(s, AsbestosReportTools.ReportHelpers.JYaQJOpoj1)
            PrintLine(s, LookupTables.StaticTables.TextValueGK)
            PrintLine(s, LookupTables.StaticTables.TextValueN)
            PrintLine(s, "0,[HUATTR]")
            ' GroupCount is written first, then one block per group. Each block holds a header,
            ' its fields, its own column count, and that many column blocks.
            PrintLine(s, AsbestosReportTools.ReportHelpers.GroupCount)
            If AsbestosReportTools.ReportHelpers.GroupCount > 0 Then
                For CountSubst = 1 To AsbestosReportTools.ReportHelpers.GroupCount
                    ' The header is built with &, so the numeric counter is converted to text. For
                    ' example, group 2 with label "X" gives "1,HUATTR_2=X;", and the label is then
                    ' repeated on the next line by itself.
                    PrintLine(s, "1,HUATTR_" & CountSubst & "=" & AsbestosReportTools.ReportHelpers.Labels(CountSubst) & ";")
                    PrintLine(s, AsbestosReportTools.ReportHelpers.Labels(CountSubst))
                    PrintLine(s, AsbestosReportTools.ReportHelpers.amcFUNtE53(CountSubst))
                    PrintLine(s, LookupTables.StaticTables.TextValueN)
                    PrintLine(s, AsbestosReportTools.ReportHelpers.iC7F4bccI1(CountSubst))
                    PrintLine(s, AsbestosReportTools.ReportHelpers.z8LFrPnhHP(CountSubst))
                    PrintLine(s, AsbestosReportTools.ReportHelpers.A7nF9FZKyD(CountSubst))
                    PrintLine(s, AsbestosReportTools.ReportHelpers.MSCQpQsVS3(CountSubst))
                    PrintLine(s, AsbestosReportTools.ReportHelpers.wn9Qm1brG1(CountSubst))
                    PrintLine(s, LookupTables.StaticTables.TextValueN)
                    PrintLine(s, LookupTables.StaticTables.TextSlotsBT(CountSubst + 1))
                    PrintLine(s, LookupTables.StaticTables.TextValueN)
                    PrintLine(s, LookupTables.StaticTables.TextSlotsBU(CountSubst + 1))
                    PrintLine(s, LookupTables.StaticTables.TextValueN)
                    PrintLine(s, AsbestosReportTools.ReportHelpers.YfbQUPWiuP(CountSubst))
                    PrintLine(s, AsbestosReportTools.ReportHelpers.sEOQ4ATfdO(CountSubst))
                    PrintLine(s, AsbestosReportTools.ReportHelpers.XKjQrCGJHN(CountSubst))
                    ' The per-group column count is written before the column blocks. The
                    ' two-dimensional arrays below are all indexed (group, column), and each must
                    ' cover this many columns for this group.
                    PrintLine(s, AsbestosReportTools.ReportHelpers.ColumnCounts(CountSubst))
                    If AsbestosReportTools.ReportHelpers.ColumnCounts(CountSubst) > 0 Then
                        For SubCount = 1 To AsbestosReportTools.ReportHelpers.ColumnCounts(CountSubst)
                            ' Column headers use the prefix "2," and the column's suffix text
                            ' rather than a number. The suffix is then repeated alone on the next
                            ' line.
                            PrintLine(s, "2,HUATTR_" + AsbestosReportTools.ReportHelpers.Suffixes(CountSubst, SubCount) + ";")
                            PrintLine(s, AsbestosReportTools.ReportHelpers.Suffixes(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.rSmQhNPpq9(CountSubst, SubCount))
                            PrintLine(s, LookupTables.StaticTables.TextValueN)
                            PrintLine(s, AsbestosReportTools.ReportHelpers.cevQsqbKSv(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.w8XQI5dNln(CountSubst, SubCount))
                            PrintLine(s, LookupTables.StaticTables.TextValueN)
                            PrintLine(s, AsbestosReportTools.ReportHelpers.JXVQfL7rmT(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.QVpQ9Tb5A1(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.iK0QtJAGQx(CountSubst, SubCount))
                            PrintLine(s, LookupTables.StaticTables.TextValueN)
                            PrintLine(s, AsbestosReportTools.ReportHelpers.SFw2afb8qi(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.Qp2QemVnt3(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.IumQDFeEYD(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.NxbQiKVt0M(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.aXfQKYXG7C(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.Hf8Qx3BHXF(CountSubst, SubCount))
                            PrintLine(s, LookupTables.StaticTables.TextValueN)
                            PrintLine(s, "")
                            PrintLine(s, AsbestosReportTools.ReportHelpers.NoqQYlOJEA(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.zPUQuK7BrW(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.V2DQRBy05T(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.fv0QgXk6LI(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.YdmQNH4GUN(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.m2JQGGweWB(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.dYtQ8Z9mQK(CountSubst, SubCount))
                            PrintLine(s, LookupTables.StaticTables.TextValueN)
                            PrintLine(s, AsbestosReportTools.ReportHelpers.EeGQlaZIhw(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.P7iQ3a0U3o(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.v9nQTnUZMJ(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.T2MQEMoMWk(CountSubst, SubCount))
                            PrintLine(s, LookupTables.StaticTables.TextValueN)
                            PrintLine(s, AsbestosReportTools.ReportHelpers.xL22keksGl(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.dee2uj5yjq(CountSubst, SubCount))
                            PrintLine(s, LookupTables.StaticTables.TextValueN)
                            PrintLine(s, AsbestosReportTools.ReportHelpers.rLxQPNcsGH(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.KRIQ6buUIP(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.vCFQW5D8y2(CountSubst, SubCount))
                            PrintLine(s, LookupTables.StaticTables.TextValueN)
                            PrintLine(s, AsbestosReportTools.ReportHelpers.DIgQHPuYwH(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.RnDQaVexiy(CountSubst, SubCount))
                            PrintLine(s, LookupTables.StaticTables.TextValueN)
                            PrintLine(s, AsbestosReportTools.ReportHelpers.FCQQkYN287(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.tkEQ0MNSb2(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.p70Q5k70q2(CountSubst, SubCount))
                            PrintLine(s, LookupTables.StaticTables.TextValueN)
                            PrintLine(s, AsbestosReportTools.ReportHelpers.CscQypKbPD(CountSubst, SubCount))
                            PrintLine(s, "")
                            ' The shared Modes array is changed before writing: an empty entry or
                            ' "Abater" becomes "Retirar", and the change remains in
                            ' ReportHelpers.Modes after this method returns. For example, "" is
                            ' written as "Retirar", and any other value is written unchanged. Or
                            ' evaluates both comparisons.
                            If AsbestosReportTools.ReportHelpers.Modes(CountSubst, SubCount) = "" Or AsbestosReportTools.ReportHelpers.Modes(CountSubst, SubCount) = "Abater" Then AsbestosReportTools.ReportHelpers.Modes(CountSubst, SubCount) = "Retirar"
                            PrintLine(s, AsbestosReportTools.ReportHelpers.Modes(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.lSCQBdxMNo(CountSubst, SubCount))
                            PrintLine(s, LookupTables.StaticTables.TextValueN)
                            PrintLine(s, AsbestosReportTools.ReportHelpers.jVBQOoqlmb(CountSubst, SubCount))
                            PrintLine(s, AsbestosReportTools.ReportHelpers.zQgQAn3yPE(CountSubst, SubCount))
                            PrintLine(s, LookupTables.StaticTables.TextValueN)
                        Next
                    End If
                Next
            End If
            PrintLine(s, LookupTables.StaticTables.TextValueBH)
            PrintLine(s, LookupTables.StaticTables.TextValueBG)
            PrintLine(s, LookupTables.StaticTables.TextValueBI)
            PrintLine(s, LookupTables.StaticTables.TextValueBF)
            PrintLine(s, LookupTables.StaticTables.TextValueBJ)
            PrintLine(s, LookupTables.StaticTables.TextValueBK)
            PrintLine(s, LookupTables.StaticTables.TextValueBL)
            PrintLine(s, LookupTables.StaticTables.TextValueBD)
            PrintLine(s, LookupTables.StaticTables.TextValueFT)
            PrintLine(s, LookupTables.StaticTables.TextValueN)

            ' This second pass walks the same groups and columns in group-major order and writes
            ' one value per cell, with no count line before it. A reader has to work out the
            ' number of lines from GroupCount and ColumnCounts written earlier. For example,
            ' GroupCount=2 with ColumnCounts (3,1) gives four lines, in the order (1,1), (1,2),
            ' (1,3), (2,1).
            If AsbestosReportTools.ReportHelpers.GroupCount > 0 Then
                For CountSubst = 1 To AsbestosReportTools.ReportHelpers.GroupCount
                    If AsbestosReportTools.ReportHelpers.ColumnCounts(CountSubst) > 0 Then
                        For SubCount = 1 To AsbestosReportTools.ReportHelpers.ColumnCounts(CountSubst)
                            PrintLine(s, AsbestosReportTools.ReportHelpers.uUQQwM4gpr(CountSubst, SubCount))
                        Next
                    End If
                Next
            End If

            ' The BX list follows the same count-then-items form as the earlier lists.
            PrintLine(s, LookupTables.StaticTables.TextSlotsBXCount)

            If LookupTables.StaticTables.TextSlotsBXCount > 0 Then
                For Count = 1 To LookupTables.StaticTables.TextSlotsBXCount
                    PrintLine(s, LookupTables.StaticTables.TextSlotsBX(Count))
                Next
            End If
            PrintLine(s, SecondaryPath)
            ' Closing flushes the buffered lines and frees file number s for later FreeFile calls.
            FileClose(s)
            SetAttr(LookupTables.StaticTables.TextValueAG, vbReadOnly)
        End Sub

    End Module
End Namespace

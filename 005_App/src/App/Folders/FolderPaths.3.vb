Namespace App.Folders
    Partial Module FolderPaths
        ''' <summary>
        ''' Each call overwrites these shared settings with fixed values, so any change made to them
        ''' earlier is lost. Nothing here reads a value it sets, so the order of the assignments
        ''' does not change the result.
        ''' </summary>
        Public Sub ApplyDefaults()
            ' Title, Name and CurrentKeyName are fetched by ID (50790, 50798, 50806, steps of 8)
            ' each time this runs, while CurrentValue is a literal. If any GetString call throws,
            ' the assignments after it are not made, leaving a mix of new and earlier values.
            AsbestosReportTools.ReportHelpers.Title = StringTable.StringTable.GetString(50790)
            AsbestosReportTools.ReportHelpers.Name = StringTable.StringTable.GetString(50798)
            AsbestosReportTools.ReportHelpers.CurrentValue = True
            AsbestosReportTools.ReportHelpers.CurrentKeyName = StringTable.StringTable.GetString(50806)

            ' Both flags are forced to True whatever they held before, so a caller that wants them
            ' False must set them again after this call.
            LookupTables.StaticTables.HeaderFlag = True
            LookupTables.StaticTables.ObjectSlotBR = True

            ' Only indexes 1 through 22 are set, so index 0 and any index past 22 keep whatever
            ' they held before this call. The string IDs rise by 6 per slot, 50812 + 6 * (n - 1);
            ' for slot 22 that gives 50812 + 126 = 50938.
            LookupTables.StaticTables.TextSlotsA(1) = StringTable.StringTable.GetString(50812)
            ' TextSlotsA must have an upper bound of at least 22, or these assignments raise
            ' IndexOutOfRangeException. Slot 2 follows the pattern as 50812 + 6 * 1 = 50818. A
            ' slot 23 would fall on 50944, which TextValueDD already uses below.
            LookupTables.StaticTables.TextSlotsA(2) = StringTable.StringTable.GetString(50818)
            LookupTables.StaticTables.TextSlotsA(3) = StringTable.StringTable.GetString(50824)
            LookupTables.StaticTables.TextSlotsA(4) = StringTable.StringTable.GetString(50830)
            LookupTables.StaticTables.TextSlotsA(5) = StringTable.StringTable.GetString(50836)
            LookupTables.StaticTables.TextSlotsA(6) = StringTable.StringTable.GetString(50842)
            LookupTables.StaticTables.TextSlotsA(7) = StringTable.StringTable.GetString(50848)
            LookupTables.StaticTables.TextSlotsA(8) = StringTable.StringTable.GetString(50854)
            LookupTables.StaticTables.TextSlotsA(9) = StringTable.StringTable.GetString(50860)
            LookupTables.StaticTables.TextSlotsA(10) = StringTable.StringTable.GetString(50866)
            LookupTables.StaticTables.TextSlotsA(11) = StringTable.StringTable.GetString(50872)
            LookupTables.StaticTables.TextSlotsA(12) = StringTable.StringTable.GetString(50878)
            LookupTables.StaticTables.TextSlotsA(13) = StringTable.StringTable.GetString(50884)
            LookupTables.StaticTables.TextSlotsA(14) = StringTable.StringTable.GetString(50890)
            LookupTables.StaticTables.TextSlotsA(15) = StringTable.StringTable.GetString(50896)
            LookupTables.StaticTables.TextSlotsA(16) = StringTable.StringTable.GetString(50902)
            LookupTables.StaticTables.TextSlotsA(17) = StringTable.StringTable.GetString(50908)
            LookupTables.StaticTables.TextSlotsA(18) = StringTable.StringTable.GetString(50914)
            LookupTables.StaticTables.TextSlotsA(19) = StringTable.StringTable.GetString(50920)
            LookupTables.StaticTables.TextSlotsA(20) = StringTable.StringTable.GetString(50926)
            LookupTables.StaticTables.TextSlotsA(21) = StringTable.StringTable.GetString(50932)
            LookupTables.StaticTables.TextSlotsA(22) = StringTable.StringTable.GetString(50938)

            ' These plain numeric and Boolean values are literals; only the text settings come
            ' from the string table.
            LookupTables.StaticTables.Chg_col = 0
            ' FlagB and ObjectSlotG are set to True and ObjectSlotF to 2, the only non-zero,
            ' non-Boolean literal in this group.
            LookupTables.StaticTables.FlagB = True
            LookupTables.StaticTables.ObjectSlotF = 2
            LookupTables.StaticTables.ObjectSlotG = True
            ' Unlike TextSlotsA, these text IDs follow no fixed step (50944, 50962, 50978, then
            ' 51062), so each ID must be changed on its own line and cannot be derived from a
            ' formula.
            LookupTables.StaticTables.TextValueDD = StringTable.StringTable.GetString(50944)
            LookupTables.StaticTables.TextValueM = StringTable.StringTable.GetString(50962)
            LookupTables.StaticTables.ObjectSlotAT = False
            ' ObjectSlotBW, ObjectSlotN and TotalsOnTop are all reset to 0 on every call.
            LookupTables.StaticTables.ObjectSlotBW = 0
            LookupTables.StaticTables.ObjectSlotN = 0
            LookupTables.StaticTables.TotalsOnTop = 0
            LookupTables.StaticTables.TextValueN = StringTable.StringTable.GetString(50978)
            LookupTables.StaticTables.TextValueU = StringTable.StringTable.GetString(51062)
            LookupTables.StaticTables.TextValueT = StringTable.StringTable.GetString(51088)
            LookupTables.StaticTables.TextValueV = StringTable.StringTable.GetString(51114)
            LookupTables.StaticTables.TextValueAK = StringTable.StringTable.GetString(51148)
            LookupTables.StaticTables.TextValueAL = StringTable.StringTable.GetString(51174)
            LookupTables.StaticTables.TextValueAM = StringTable.StringTable.GetString(51200)
            LookupTables.StaticTables.TextValueAO = StringTable.StringTable.GetString(51226)
            ' The IDs for AH, AJ and AF rise by 10 (51252, 51262, 51272), even though the names
            ' are not in alphabetical order.
            LookupTables.StaticTables.TextValueAH = StringTable.StringTable.GetString(51252)
            LookupTables.StaticTables.TextValueAJ = StringTable.StringTable.GetString(51262)
            LookupTables.StaticTables.TextValueAF = StringTable.StringTable.GetString(51272)
            ' This one line targets ReportHelpers rather than StaticTables, even though it sits
            ' among the StaticTables assignments. Moving or copying the surrounding block without
            ' noticing this would change which shared value gets the -1.
            AsbestosReportTools.ReportHelpers.ColorCriteriumColumn = -1
            ' The IDs from here to TextValueGN grow by uneven gaps (98, 42, 36, 68, 66), so none
            ' of them can be derived from another.
            LookupTables.StaticTables.TextValueGJ = StringTable.StringTable.GetString(51282)
            LookupTables.StaticTables.TextValueGV = StringTable.StringTable.GetString(51380)
            LookupTables.StaticTables.TextValueGW = StringTable.StringTable.GetString(51422)
            LookupTables.StaticTables.TextValueGL = StringTable.StringTable.GetString(51458)
            LookupTables.StaticTables.TextValueGM = StringTable.StringTable.GetString(51526)
            LookupTables.StaticTables.TextValueGN = StringTable.StringTable.GetString(51592)
            ' ObjectSlotCY and ObjectSlotCZ take fixed integer literals rather than string-table
            ' values, so changing them means editing these numbers directly.
            LookupTables.StaticTables.ObjectSlotCY = 9720
            LookupTables.StaticTables.ObjectSlotCZ = 7460
            ' This builds a string of 80 hyphen characters; changing the count changes the length
            ' of the line wherever Streep is used.
            AsbestosReportTools.ReportHelpers.Streep = New String("-"c, 80)
        End Sub
    End Module
End Namespace

' Hands a batch of report data held in this module over to AsbestosReportTools.ReportHelpers in
' one step: a group count plus a set of tables. After the handoff, GroupTotal reads 0 and every
' table variable that was passed on reads Nothing. The module is then empty until it is filled for
' the next batch.
Namespace ReportGeneration
Partial Friend Module ReportBuilder

	''' <summary>
	''' Count passed to ReportHelpers.GroupCount. As a Short it holds values from -32768 to 32767,
	''' and TransferAndClear sets it back to 0.
	''' </summary>
	Public GroupTotal As Short

    ''' <summary>
    ''' Call only after the module variables are populated, because each target receives whatever
    ''' its variable holds at that moment. A second call with no refill in between passes 0 and
    ''' Nothing to every target.
    ''' </summary>
    Public Sub TransferAndClear()
        ' Every transfer runs before any reset. Moving a reset above its transfer would hand
        ' ReportHelpers 0 or Nothing instead of the data.
        AsbestosReportTools.ReportHelpers.GroupCount = GroupTotal
        AsbestosReportTools.ReportHelpers.ColumnCounts = LimitSteps
        AsbestosReportTools.ReportHelpers.Names = FirstNameTable
        AsbestosReportTools.ReportHelpers.TestIds = SecondNameTable
        AsbestosReportTools.ReportHelpers.Modes = StringTable03
        AsbestosReportTools.ReportHelpers.Values04 = FourthNameTable
        ' Targets and sources are paired by line, not by number. Suffixes takes
        ' FortyThirdNameTable and Values06 takes FifthNameTable, and further down the StringTable
        ' and NameTable numbering no longer matches the Values numbering. Change a pairing only on
        ' its own line.
        AsbestosReportTools.ReportHelpers.Suffixes = FortyThirdNameTable
        AsbestosReportTools.ReportHelpers.Values06 = FifthNameTable
        AsbestosReportTools.ReportHelpers.Values07 = SixthNameTable
        AsbestosReportTools.ReportHelpers.Values08 = SeventhNameTable
        AsbestosReportTools.ReportHelpers.Values09 = EighthNameTable
        AsbestosReportTools.ReportHelpers.Values10 = NinthNameTable
        AsbestosReportTools.ReportHelpers.Values11 = StringTable10
        AsbestosReportTools.ReportHelpers.Values12 = EleventhNameTable
        AsbestosReportTools.ReportHelpers.Values13 = StringTable12
        AsbestosReportTools.ReportHelpers.Values14 = StringTable13
        AsbestosReportTools.ReportHelpers.Values15 = FourteenthNameTable
        AsbestosReportTools.ReportHelpers.Values16 = FifteenthNameTable
        AsbestosReportTools.ReportHelpers.Values17 = SixteenthNameTable
        AsbestosReportTools.ReportHelpers.Values18 = SeventeenthNameTable
        AsbestosReportTools.ReportHelpers.Values19 = EighteenthNameTable
        AsbestosReportTools.ReportHelpers.Values20 = NineteenthNameTable
        AsbestosReportTools.ReportHelpers.Values21 = StringTable20
        AsbestosReportTools.ReportHelpers.Values22 = StringTable21
        AsbestosReportTools.ReportHelpers.Values23 = StringTable22
        AsbestosReportTools.ReportHelpers.Values24 = StringTable23
        AsbestosReportTools.ReportHelpers.Values25 = StringTable24
        AsbestosReportTools.ReportHelpers.Values26 = StringTable25
        AsbestosReportTools.ReportHelpers.Values27 = StringTable26
        AsbestosReportTools.ReportHelpers.Values28 = StringTable27
        AsbestosReportTools.ReportHelpers.Values29 = StringTable28
        AsbestosReportTools.ReportHelpers.Values30 = StringTable29
        AsbestosReportTools.ReportHelpers.Values31 = StringTable30
        AsbestosReportTools.ReportHelpers.Values32 = StringTable31
        AsbestosReportTools.ReportHelpers.Values33 = StringTable32
        AsbestosReportTools.ReportHelpers.Values34 = StringTable33
        AsbestosReportTools.ReportHelpers.Values35 = StringTable34
        AsbestosReportTools.ReportHelpers.Values36 = FortyFirstNameTable
        AsbestosReportTools.ReportHelpers.Values37 = FortySecondNameTable
        AsbestosReportTools.ReportHelpers.Values38 = StringTable35
        AsbestosReportTools.ReportHelpers.Values39 = StringTable36
        AsbestosReportTools.ReportHelpers.Values40 = StringTable37
        AsbestosReportTools.ReportHelpers.Values41 = StringTable38
        AsbestosReportTools.ReportHelpers.Values42 = StringTable39
        AsbestosReportTools.ReportHelpers.Values43 = FortiethNameTable
        ' These resets reassign only this module's variables. The values handed to the
        ' ReportHelpers members by the lines above are not touched here.
        GroupTotal = 0
        ' Each of the 44 variables transferred above is cleared in this block, though not in the
        ' same order. A table added to the transfer list must also be added here, or its contents
        ' stay in the module after the handoff.
        LimitSteps = Nothing
        FirstNameTable = Nothing
        SecondNameTable = Nothing
        StringTable03 = Nothing
        FourthNameTable = Nothing
        FortyThirdNameTable = Nothing
        FifthNameTable = Nothing
        SixthNameTable = Nothing
        SeventhNameTable = Nothing
        EighthNameTable = Nothing
        NinthNameTable = Nothing
        StringTable10 = Nothing
        EleventhNameTable = Nothing
        StringTable12 = Nothing
        StringTable13 = Nothing
        FourteenthNameTable = Nothing
        FifteenthNameTable = Nothing
        SixteenthNameTable = Nothing
        SeventeenthNameTable = Nothing
        EighteenthNameTable = Nothing
        NineteenthNameTable = Nothing
        StringTable20 = Nothing
        StringTable21 = Nothing
        StringTable22 = Nothing
        StringTable23 = Nothing
        StringTable24 = Nothing
        StringTable25 = Nothing
        StringTable26 = Nothing
        StringTable27 = Nothing
        StringTable28 = Nothing
        StringTable29 = Nothing
        StringTable30 = Nothing
        StringTable31 = Nothing
        StringTable32 = Nothing
        StringTable33 = Nothing
        StringTable34 = Nothing
        StringTable35 = Nothing
        StringTable36 = Nothing
        StringTable37 = Nothing
        StringTable38 = Nothing
        StringTable39 = Nothing
        FortiethNameTable = Nothing
        FortyFirstNameTable = Nothing
        FortySecondNameTable = Nothing
    End Sub

End Module
End Namespace

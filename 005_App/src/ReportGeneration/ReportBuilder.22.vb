Namespace ReportGeneration
Partial Friend Module ReportBuilder

	''' <summary>
	''' Module members exist once per process, so every report run fills and clears this same set of
	''' tables and counts.
	''' </summary>
	Public GroupTotal As Short

    ''' <summary>
    ''' Hands every working table to ReportHelpers, then drops this module's own references so the
    ''' next run starts empty. All hand-over lines must run before the clearing lines; reversing
    ''' that order would pass Nothing for every table.
    ''' </summary>
    Public Sub TransferAndClear()
        AsbestosReportTools.ReportHelpers.GroupCount = GroupTotal
        AsbestosReportTools.ReportHelpers.ColumnCounts = LimitSteps
        AsbestosReportTools.ReportHelpers.Names = FirstNameTable
        AsbestosReportTools.ReportHelpers.SecondNames = SecondNameTable
        AsbestosReportTools.ReportHelpers.Modes = StringTable03
        AsbestosReportTools.ReportHelpers.FourthNames = FourthNameTable
        ' The helper names don't follow the table numbers: StringTable03 becomes Modes and this
        ' private table becomes Suffixes, so match by name when adding one.
        AsbestosReportTools.ReportHelpers.Suffixes = FortyThirdNameTable
        AsbestosReportTools.ReportHelpers.FifthNames = FifthNameTable
        AsbestosReportTools.ReportHelpers.SixthNames = SixthNameTable
        AsbestosReportTools.ReportHelpers.SeventhNames = SeventhNameTable
        AsbestosReportTools.ReportHelpers.EighthNames = EighthNameTable
        AsbestosReportTools.ReportHelpers.NinthNames = NinthNameTable
        AsbestosReportTools.ReportHelpers.Table10 = StringTable10
        AsbestosReportTools.ReportHelpers.EleventhNames = EleventhNameTable
        AsbestosReportTools.ReportHelpers.Table12 = StringTable12
        AsbestosReportTools.ReportHelpers.Table13 = StringTable13
        AsbestosReportTools.ReportHelpers.FourteenthNames = FourteenthNameTable
        AsbestosReportTools.ReportHelpers.FifteenthNames = FifteenthNameTable
        AsbestosReportTools.ReportHelpers.SixteenthNames = SixteenthNameTable
        AsbestosReportTools.ReportHelpers.SeventeenthNames = SeventeenthNameTable
        AsbestosReportTools.ReportHelpers.EighteenthNames = EighteenthNameTable
        AsbestosReportTools.ReportHelpers.NineteenthNames = NineteenthNameTable
        AsbestosReportTools.ReportHelpers.Table20 = StringTable20
        AsbestosReportTools.ReportHelpers.Table21 = StringTable21
        AsbestosReportTools.ReportHelpers.Table22 = StringTable22
        AsbestosReportTools.ReportHelpers.Table23 = StringTable23
        AsbestosReportTools.ReportHelpers.Table24 = StringTable24
        AsbestosReportTools.ReportHelpers.Table25 = StringTable25
        AsbestosReportTools.ReportHelpers.Table26 = StringTable26
        AsbestosReportTools.ReportHelpers.Table27 = StringTable27
        AsbestosReportTools.ReportHelpers.Table28 = StringTable28
        AsbestosReportTools.ReportHelpers.Table29 = StringTable29
        AsbestosReportTools.ReportHelpers.Table30 = StringTable30
        AsbestosReportTools.ReportHelpers.Table31 = StringTable31
        AsbestosReportTools.ReportHelpers.Table32 = StringTable32
        AsbestosReportTools.ReportHelpers.Table33 = StringTable33
        AsbestosReportTools.ReportHelpers.Table34 = StringTable34
        AsbestosReportTools.ReportHelpers.FortyFirstNames = FortyFirstNameTable
        AsbestosReportTools.ReportHelpers.FortySecondNames = FortySecondNameTable
        AsbestosReportTools.ReportHelpers.Table35 = StringTable35
        AsbestosReportTools.ReportHelpers.Table36 = StringTable36
        AsbestosReportTools.ReportHelpers.Table37 = StringTable37
        AsbestosReportTools.ReportHelpers.Table38 = StringTable38
        AsbestosReportTools.ReportHelpers.Table39 = StringTable39
        AsbestosReportTools.ReportHelpers.FortiethNames = FortiethNameTable
        ' Setting a field to Nothing drops only this module's reference; the array and its
        ' contents stay untouched for anything else that still refers to it. A table added above
        ' needs both a hand-over line and a matching clear line here, or its old contents stay in
        ' this module for the next run.
        GroupTotal = 0
        ' Until a table is filled again, indexing it throws NullReferenceException.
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

Imports AsbestosReportTools

Namespace ReportGeneration
Partial Module ReportBuilder

    ''' <summary>
    ''' Pads codes on the left so that they sort in numeric order.
    ''' </summary>
    Private Const csr_spacer As String = "0"

    ''' <summary>
    ''' Gives the 26 item fields (ReportHelpers.ItemText1 to ItemText26) of entry (group, item); the
    ''' fields stay as they are for an entry outside the loaded grid.
    ''' </summary>
    Public Sub CollectEntryFields(ByVal group As Short, ByVal item As Short, ByVal planName As String, ByRef p01 As String, ByRef p02 As String, ByRef p03 As String, ByRef p04 As String, ByVal mode As String, ByRef p05 As String, ByRef p06 As String, ByRef p07 As String, ByRef p08 As String, ByRef p09 As String, ByRef p10 As String, ByRef p11 As String, ByRef p12 As String, ByRef p13 As String, ByRef p14 As String, ByRef p15 As String, ByRef p16 As String, ByRef p17 As String, ByRef p18 As String, ByRef p19 As String, ByRef p20 As String, ByRef p21 As String, ByRef p22 As String, ByRef p23 As String, ByRef p24 As String, ByRef p25 As String, ByRef p26 As String, ByVal extra As String, Optional ByVal extra2 As String = "")
        ' ItemText1 alone decides the exit. It must be loaded, and (group, item) must lie within
        ' its upper bounds. For example, with ItemText1 sized (5, 10), group 6 returns at once and
        ' leaves all 26 ByRef arguments as the caller passed them, while group 5 with item 10 is
        ' read. The other 25 arrays are read with the same indexes, so each needs at least the
        ' bounds of ItemText1, and a Nothing ItemText1 counts as not loaded.
        If ReportHelpers.ItemText1 Is Nothing OrElse group > UBound(ReportHelpers.ItemText1, 1) OrElse item > UBound(ReportHelpers.ItemText1, 2) Then Exit Sub
        ' Each pNN receives ItemTextNN at the same (group, item). In the parameter list, mode sits
        ' between p04 and p05, so a caller passes p05 as the ninth argument, not the eighth, and a
        ' shifted argument would put a field into mode.
        p01 = ReportHelpers.ItemText1(group, item) : p02 = ReportHelpers.ItemText2(group, item)
        p03 = ReportHelpers.ItemText3(group, item) : p04 = ReportHelpers.ItemText4(group, item)
        p05 = ReportHelpers.ItemText5(group, item) : p06 = ReportHelpers.ItemText6(group, item)
        p07 = ReportHelpers.ItemText7(group, item) : p08 = ReportHelpers.ItemText8(group, item)
        p09 = ReportHelpers.ItemText9(group, item) : p10 = ReportHelpers.ItemText10(group, item)
        p11 = ReportHelpers.ItemText11(group, item) : p12 = ReportHelpers.ItemText12(group, item)
        p13 = ReportHelpers.ItemText13(group, item) : p14 = ReportHelpers.ItemText14(group, item)
        p15 = ReportHelpers.ItemText15(group, item) : p16 = ReportHelpers.ItemText16(group, item)
        p17 = ReportHelpers.ItemText17(group, item) : p18 = ReportHelpers.ItemText18(group, item)
        p19 = ReportHelpers.ItemText19(group, item) : p20 = ReportHelpers.ItemText20(group, item)
        p21 = ReportHelpers.ItemText21(group, item) : p22 = ReportHelpers.ItemText22(group, item)
        p23 = ReportHelpers.ItemText23(group, item) : p24 = ReportHelpers.ItemText24(group, item)
        ' The pairs follow the parameter order two per line, and p25 and p26 complete the 26
        ' fields. No other field of the caller is touched.
        p25 = ReportHelpers.ItemText25(group, item) : p26 = ReportHelpers.ItemText26(group, item)
    End Sub

End Module
End Namespace

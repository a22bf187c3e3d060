' Holds module-wide state for report building (an integer grid, a step-limit array, a group count
' taken from the report helpers, forty-three two-dimensional string tables and three flags) along
' with a resolver that classifies an entry by its kind. TryResolveCode compares the kind against
' two strings fetched from the string table. For a matching kind it asks CollectEntryFields for
' the entry's parts, passing a lookup string tied to that kind. It then decides the result from
' whether the seventh part came back empty. Because the fields belong to a module, they are
' shared, so every caller reads and changes the same tables and flags.
Namespace ReportGeneration
Partial Module ReportBuilder

#Region " Variabelen"
    Public IndexGrid(,) As Integer
    ''' <summary>
    ''' Set when the module is first initialized, so later changes to GroupCount do not reach this
    ''' field unless code assigns it again.
    ''' </summary>
    Public ActiveGroupCount As Short = AsbestosReportTools.ReportHelpers.GroupCount
    Public LimitSteps() As Short

    Public FirstNameTable(,) As String
    Public SecondNameTable(,) As String
    Public StringTable03(,) As String
    Public FourthNameTable(,) As String
    Public FifthNameTable(,) As String
    Public SixthNameTable(,) As String
    Public SeventhNameTable(,) As String
    Public EighthNameTable(,) As String
    Public NinthNameTable(,) As String
    Public StringTable10(,) As String
    Public EleventhNameTable(,) As String
    Public StringTable12(,) As String
    Public StringTable13(,) As String
    Public FourteenthNameTable(,) As String
    Public FifteenthNameTable(,) As String
    Public SixteenthNameTable(,) As String
    Public SeventeenthNameTable(,) As String
    Public EighteenthNameTable(,) As String
    Public NineteenthNameTable(,) As String
    Public StringTable20(,) As String
    Public StringTable21(,) As String
    Public StringTable22(,) As String
    Public StringTable23(,) As String
    Public StringTable24(,) As String
    Public StringTable25(,) As String
    Public StringTable26(,) As String
    Public StringTable27(,) As String
    Public StringTable28(,) As String
    Public StringTable29(,) As String
    Public StringTable30(,) As String
    Public StringTable31(,) As String
    Public StringTable32(,) As String
    Public StringTable33(,) As String
    Public StringTable34(,) As String
    Public StringTable35(,) As String
    Public StringTable36(,) As String
    Public StringTable37(,) As String
    Public StringTable38(,) As String
    Public StringTable39(,) As String
    Public FortiethNameTable(,) As String
    Public FortyFirstNameTable(,) As String
    Public FortySecondNameTable(,) As String
    ''' <summary>
    ''' Unlike the other tables this one is Private, so only code inside this module, including its
    ''' other partial parts, can reach it.
    ''' </summary>
    Private FortyThirdNameTable(,) As String

    Public UseAlternateRules As Boolean
    Public IsTableLoaded As Boolean
    Public IsCaseSensitive As Boolean

    Private CurrentKey As String
    Private RetryCount As Integer


#End Region

#Region " Algemene factoren"
    ''' <summary>
    ''' Reports whether the entry at row and column of planName passes the test for its kind.
    ''' Example: an entry whose seventh part comes back as text gives False for the first kind but
    ''' True for the second.
    ''' </summary>
    Public Function TryResolveCode(ByRef kind As String, ByRef row As Short, ByRef column As Short, ByRef planName As String) As Boolean
        ' Every part starts empty, so a part that CollectEntryFields leaves unchanged counts as
        ' empty in the tests below.
        Dim part01 As String = ""
        Dim part02 As String = ""
        Dim part03 As String = ""
        Dim part04 As String = ""
        Dim part05 As String = ""
        Dim part06 As String = ""
        Dim part07 As String = ""
        Dim part08 As String = ""
        Dim part09 As String = ""
        Dim part10 As String = ""
        Dim part11 As String = ""
        Dim part12 As String = ""
        Dim part13 As String = ""
        Dim part14 As String = ""
        Dim part15 As String = ""
        Dim part16 As String = ""
        Dim part17 As String = ""
        Dim part18 As String = ""
        Dim part19 As String = ""
        Dim part20 As String = ""
        Dim part21 As String = ""
        Dim part22 As String = ""
        Dim part23 As String = ""
        Dim part24 As String = ""
        Dim part25 As String = ""
        Dim part26 As String = ""
        Dim resolved As Boolean = False
        ' The two recognised kinds apply opposite tests to part07: the first needs it empty, the
        ' second needs it filled.
        If kind = StringTable.StringTable.Lookup(320274) Then
            CollectEntryFields(row, column, planName, part01, part02, part03, part04, StringTable.StringTable.Lookup(320280), part05, part06, part07, part08, part09, part10, part11, part12, part13, part14, part15, part16, part17, part18, part19, part20, part21, part22, part23, part24, part25, part26, "")
            If part07 = "" Then resolved = True
        Else
            If kind = StringTable.StringTable.Lookup(320286) Then
                CollectEntryFields(row, column, planName, part01, part02, part03, part04, StringTable.StringTable.Lookup(320292), part05, part06, part07, part08, part09, part10, part11, part12, part13, part14, part15, part16, part17, part18, part19, part20, part21, part22, part23, part24, part25, part26, "")
                If part07 <> "" Then resolved = True
            Else
                ' Unrecognised kinds skip CollectEntryFields entirely and still return True.
                resolved = True
            End If
        End If
        ' False only when a recognised kind fails its part07 test.
        Return resolved
    End Function

#End Region

End Module
End Namespace

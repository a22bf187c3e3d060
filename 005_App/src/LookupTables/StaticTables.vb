' Declares program-wide shared state as a VB Module: record structures, fixed-size and resizable
' arrays, scalar slots and constants, with no methods. Module members are implicitly Shared, so
' each declaration is one global instance that any code in the project can read or overwrite, and
' a value written by one routine is what every other routine reads next. Arrays given bounds are
' allocated when the module is first used. Arrays declared with empty parentheses stay Nothing
' until a caller runs ReDim on them, so the ReDim must come before any element access. Several
' Short constants equal the upper bounds or lengths of arrays declared here, which ties their
' values to those sizes.
Namespace LookupTables
Module StaticTables

    ''' <summary>
    ''' A value type, so assigning one ProfileRecord to another copies every field, and changing the
    ''' copy leaves the source untouched. String fields start as Nothing until assigned, so calling
    ''' instance members such as Length or Trim on them first throws NullReferenceException.
    ''' </summary>
    Public Structure ProfileRecord
        Dim JobReference As String     'Job Reference

        Dim SiteAddress1 As String       'Site Address 1
        Dim SiteAddress2 As String       'Site Address 2
        Dim SiteAddress3 As String       'Site Address 3
        Dim SiteAddress4 As String       'Site Address 4
        Dim SiteAddress5 As String       'Site Address 5


        Dim SitePostCode As String    'Site Post Code
        Dim ClientCode As String 'Client code
        Dim SiteName As String 'sitename
        Dim JobNumber As String 'job number
        Dim JobName As String 'job name
        Dim Laboratory As String 'laboratory
        ''' <summary>
        ''' Both dates are held as String, not Date, so sorting or comparing them is textual, not
        ''' chronological: for example "10" sorts before "9" because the first character decides.
        ''' Convert with CDate or Date.Parse before doing date arithmetic.
        ''' </summary>
        Dim SampleDate As String 'sampledate
        Dim AnalysisDate As String 'analysisdate
        Dim AnalysedBy As String 'analysedby
        ''' <summary>
        ''' The only numeric field in the job block. It defaults to 0 when a record is created or an
        ''' array of records is ReDimmed.
        ''' </summary>
        Dim NumberAnalysed As Integer 'numberanalysed
        Dim CheckedBy As String 'checkedby
        Dim FileName As String 'filename
        Dim JobType As String 'jobtype
        Dim SampleMatrix As String 'samplematrix
        Dim SampleSize As String 'samplesize


        Dim Caption As String
        Dim ColumnA As String
        Dim ColumnB As String
        Dim ColumnC As String
        Dim ColumnD As String
        Dim ColumnE As String
        Dim Detail1 As String
        Dim Detail2 As String
        Dim Detail3 As String
        Dim DropDown1Answer As String
        Dim Link As String
        ''' <summary>
        ''' The field name ProfileId is shared with ExtendedRecord, and both fields are String, so
        ''' these values can be copied across directly.
        ''' </summary>
        Dim ProfileId As String
        Dim Title As String
        Dim TypeName As String
        ''' <summary>
        ''' In ExtendedRecord the matching-looking DropDownId1 is a String, not an Integer. Copying
        ''' between the two needs a conversion such as CInt, which throws InvalidCastException on
        ''' non-numeric text.
        ''' </summary>
        Dim DropDown1Id As Integer
        ''' <summary>
        ''' Declared as Integer here and in ExtendedRecord, so this value can be assigned straight
        ''' across between the two structures without conversion.
        ''' </summary>
        Dim Veldwaardekoppelingnummer As Integer
    End Structure

    Public Structure NamePair
        Dim FirstText As String
        Dim SecondText As String
    End Structure

    ''' <summary>
    ''' VB structures default to sequential layout, so field order and types fix the memory layout
    ''' if this is passed to unmanaged code. Reordering or retyping a field changes that layout.
    ''' </summary>
    Public Structure STARTUPINFO
        Dim cb As Integer
        Dim lpReserved As String
        Dim lpDesktop As String
        Dim lpTitle As String
        Dim dwX As Integer
        Dim dwY As Integer
        Dim dwXSize As Integer
        Dim dwYSize As Integer
        Dim dwXCountChars As Integer
        Dim dwYCountChars As Integer
        Dim dwFillAttribute As Integer
        Dim dwFlags As Integer
        ''' <summary>
        ''' These two fields are Short, while every other numeric field here is Integer, so they
        ''' occupy 2 bytes each in the sequential layout.
        ''' </summary>
        Dim wShowWindow As Short
        Dim cbReserved2 As Short
        Dim lpReserved2 As Integer
        Dim hStdInput As Integer
        Dim hStdOutput As Integer
        Dim hStdError As Integer
    End Structure

    ''' <summary>
    ''' Veldnummer and Veldwaarde are kept as strings, so any numeric comparison or arithmetic on
    ''' them needs an explicit conversion first.
    ''' </summary>
    Public Structure ExtendedRecord
        Dim Code As Short
        Dim Veldwaardekoppelingnummer As Integer
        Dim Category As String
        Dim CodeText As String
        Dim Column As String
        Dim Description As String
        Dim DropDownCode1 As String
        Dim DropDownId1 As String
        Dim ItemCode As String
        Dim ItemName As String
        Dim Macro As String
        Dim ProfileId As String
        Dim SampleNumber As String
        Dim Veldnummer As String
        Dim Veldwaarde As String
        Dim SiteType As String
        Dim DropDownId As String
    End Structure

    ''' <summary>
    ''' Same leading field types as ExtendedRecord, but a distinct type. Moving data between the two
    ''' needs field-by-field assignment.
    ''' </summary>
    Public Structure RecordRow
        Dim Code As Short
        Dim DropDownListDropId As Integer
        Dim SiteType As String
        Dim DropDownListAnswer As String
        Dim DropDownListComment As String
        Dim FolderName As String
        Dim SiteReference As String
        Dim Value As String
        Dim LocationName As String
        Dim SiteTitle As String
        Dim TextI As String
    End Structure

    ''' <summary>
    ''' Same shape as NamePair, two String fields, but it is a separate type. A KeyValueEntry can't
    ''' be assigned to a NamePair variable; the fields have to be copied one by one.
    ''' </summary>
    Public Structure KeyValueEntry
        Dim EntryName As String
        Dim EntryValue As String
    End Structure

    ''' <summary>
    ''' Like STARTUPINFO, the field order defines the sequential layout. All four fields are 32-bit
    ''' Integer.
    ''' </summary>
    Public Structure PROCESS_INFORMATION
        Dim hProcess As Integer
        Dim hThread As Integer
        Dim dwProcessId As Integer
        Dim dwThreadId As Integer
    End Structure

    ''' <summary>
    ''' Ten rows (0 to 9) by 124 columns (0 to 123), which is 1240 strings, all Nothing at start.
    ''' SlotCount (124) equals the column count, so the last valid column is SlotCount - 1.
    ''' </summary>
    Public InfoGrid(9, 123) As String

    ''' <summary>
    ''' FiftyLimit, HalfBatch and FiftyStep all hold 50 but are separate constants. Changing one
    ''' leaves the others at 50.
    ''' </summary>
    Public Const FiftyLimit As Short = 50
    Public Const HalfBatch As Short = 50
    ''' <summary>
    ''' Equals the upper bound of TextSlotsBT and TextSlotsBU, which are declared (500) and so have
    ''' 501 elements, 0 to 500.
    ''' </summary>
    Public Const MaxItems As Short = 500
    Public Const HundredLimit As Short = 100
    Public Const BatchOfTwoHundred As Short = 200
    ''' <summary>
    ''' Equals the upper bound of TextSlotsA(24), so 0 To DayHours covers all 25 of its slots.
    ''' </summary>
    Public Const DayHours As Short = 24
    ''' <summary>
    ''' Equals the upper bound of FloatTable(80).
    ''' </summary>
    Public Const EightyLimit As Short = 80
    ''' <summary>
    ''' Equals the upper bound of TextSlotsBY, BZ, CA and CB, each declared (1000) with 1001
    ''' elements.
    ''' </summary>
    Public Const ThousandLimit As Short = 1000
    ''' <summary>
    ''' A Const without an As clause takes the type of its literal, so TextTwentyFive and TextTen
    ''' are Strings. Used with &amp; they concatenate rather than add.
    ''' </summary>
    Public Const TextTwentyFive = "25"
    Public Const TextTen = "10"
    Public Const FiftyStep As Short = 50
    Public Const ThirtyStep As Short = 30
    Public Const TwentyStepA As Short = 20
    Public Const TwentyStepB As Short = 20
    ''' <summary>
    ''' The five TenStep constants and the TwentyStep constants share values but are independent, so
    ''' editing one affects only code that names it.
    ''' </summary>
    Public Const TenStepA As Short = 10
    Public Const TenStepB As Short = 10
    Public Const TenStepC As Short = 10
    Public Const TenStepD As Short = 10
    Public Const TenStepE As Short = 10
    Public Const TwentyStepC As Short = 20
    ''' <summary>
    ''' Equals the upper bound used by the many (265) arrays below, such as ObjectSlotsJ and
    ''' TextGridC's first dimension, each with 266 entries.
    ''' </summary>
    Public Const WidthLimit As Short = 265
    ''' <summary>
    ''' Equals the upper bound of TextSlotsBS(400).
    ''' </summary>
    Public Const WidthLimitWide As Short = 400
    Public Const SeventyFiveLimit As Short = 75
    ''' <summary>
    ''' Equals the upper bound of ObjectSlotsR(106) and of ObjectCubeA's second dimension.
    ''' </summary>
    Public Const CodeLimit As Short = 106
    ''' <summary>
    ''' Holds 170, not seventy. That is the upper bound of ObjectSlotsS, ObjectSlotsT and the second
    ''' dimension of TextGridK and TextGridL.
    ''' </summary>
    Public Const SeventyLimit As Short = 170
    ''' <summary>
    ''' Equals ObjectGridG's first upper bound, 4000.
    ''' </summary>
    Public Const LargeLimit As Short = 4000
    Public Const SeventyFiveStep As Short = 75
    Public Const TwentyStepD As Short = 20
    ''' <summary>
    ''' Equals the upper bound of TextSlotsCL, CM and CN, each declared (6).
    ''' </summary>
    Public Const SixCount As Short = 6
    ''' <summary>
    ''' Equals the upper bound of TextSlotsBL through BO, each declared (150).
    ''' </summary>
    Public Const CountLimit As Short = 150
    ''' <summary>
    ''' Equals the upper bound of TextSlotsAG(12).
    ''' </summary>
    Public Const TwelveCount As Short = 12
    Public Const HundredStep As Short = 100
    ''' <summary>
    ''' Equals the upper bound of TextSlotsCO and ObjectSlotsV, each declared (17).
    ''' </summary>
    Public Const SeventeenCount As Short = 17

    ''' <summary>
    ''' No bounds, so this is Nothing until a ReDim. Plain ReDim discards existing entries; ReDim
    ''' Preserve keeps them when growing.
    ''' </summary>
    Public KeyValueTable() As KeyValueEntry

    ''' <summary>
    ''' Twenty-five strings, indexes 0 to 24; index 25 throws IndexOutOfRangeException.
    ''' </summary>
    Public TextSlotsA(24) As String
    ''' <summary>
    ''' Single gives about seven significant digits, so values stored here lose precision compared
    ''' with Double.
    ''' </summary>
    Public FloatTable(80) As Single
    ''' <summary>
    ''' Short holds -32768 to 32767. With VB's default integer overflow checks, incrementing past
    ''' 32767 throws OverflowException.
    ''' </summary>
    Public ShortSlotA As Short
    Public FlagB As Boolean
    Public ShortSlotB As Short

    ''' <summary>
    ''' StringSlotA, StringSlotB and StringSlotC are unbounded and stay Nothing until sized with
    ''' ReDim. Reading UBound before that throws.
    ''' </summary>
    Public StringSlotA() As String
    Public ShortSlotC As Short
    Public StringSlotB() As String
    Public ShortSlotD As Short
    Public StringSlotC() As String
    Public TextValueA As String
    Public TextValueB As String
    Public TextValueC As String
    Public TextValueD As String
    Public TextValueE As String
    Public TextValueF As String
    Public TextValueG As String
    ''' <summary>
    ''' Object-typed slots accept any value. Value types are boxed on assignment, and reading a
    ''' number back out needs a conversion.
    ''' </summary>
    Public ObjectSlotA As Object
    Public ObjectSlotB As Object
    Public ObjectSlotC As Object
    Public TextValueH As String
    Public ObjectSlotD As Object

    Public ObjectSlotE As Object
    Public TextValueL As String
    Public TextValueM As String
    Public ObjectSlotF As Object
    Public ObjectSlotG As Object
    Public TextValueN As String
    Public TextValueO As String
    Public TextValueP As String

    Public TextValueQ As String
    Public TextValueR As String
    Public TextValueS As String
    Public TextValueT As String
    Public TextValueU As String

    Public TextValueV As String
    Public TextValueW As String
    Public TextValueX As String
    Public TextValueY As String
    Public TextValueZ As String

    Public TextValueAA As String
    Public TextValueAB As String
    Public TextValueAC As String
    Public TextValueAD As String
    Public TextValueAE As String

    Public TextValueAF As String
    Public TextValueAG As String
    Public TextValueAH As String
    Public TextValueAI As String
    Public TextValueAJ As String

    Public TextValueAK As String
    Public TextValueAL As String
    Public TextValueAM As String
    Public TextValueAN As String
    Public TextValueAO As String
    Public ObjectSlotH As Object
    Public ObjectSlotI As Object
    Public TextValueAP As String
    Public TextValueAQ As String
    Public ObjectSlotJ As Object
    Public ObjectSlotK As Object
    Public TextValueAR As String
    Public FlagA As Boolean
    Public TextValueI As String
    Public TextValueJ As String
    Public TextValueAS As String
    Public TextValueAT As String
    Public TextValueAU As String

    Public TextValueAV As String
    Public TextValueAW As String
    Public TextValueAX As String
    Public TextValueAY As String
    Public TextValueAZ As String
    Public TextValueBA As String
    Public TextValueBB As String
    Public TextValueBC As String
    Public TextValueBD As String
    Public TextValueBE As String
    Public TextValueBF As String

    Public TextValueBG As String
    Public TextValueBH As String
    Public TextValueBI As String
    Public TextValueBJ As String
    Public TextValueBK As String
    Public TextValueBL As String
    Public TextValueBM As String
    Public TextValueBN As String
    Public TextValueBO As String
    Public TextValueBP As String
    Public TextValueBQ As String

    Public TextValueBR As String
    Public TextValueBS As String
    Public TextValueBT As String
    Public TextValueBU As String
    Public TextValueBV As String
    Public TextValueBW As String
    Public TextValueBX As String
    ''' <summary>
    ''' Integer rather than Short, so it can go past 32767 without overflow.
    ''' </summary>
    Public RowCount As Integer
    Public TextValueK As String
    ''' <summary>
    ''' TextSlotsB through TextSlotsE and ObjectSlotsA are each declared (20), giving 21 parallel
    ''' slots numbered 0 to 20.
    ''' </summary>
    Public TextSlotsB(20) As String
    Public TextSlotsC(20) As String
    Public ObjectSlotsA(20) As Object
    Public TextSlotsD(20) As String
    Public TextSlotsE(20) As String
    Public TextValueBY As String
    Public TextValueBZ As String
    Public TextValueCA As String
    Public TextValueCB As String

    Public TextValueCC As String
    Public TextValueCD As String
    Public TextSlotsF(20) As String
    Public TextValueCE As String
    Public ObjectSlotL As Object
    Public TextSlotsG(20) As String
    Public ObjectSlotM As Object
    Public TextSlotsH(20) As String

    Public TextValueCF As String
    Public TextValueCG As String
    Public TextValueCH As String
    Public TextValueCI As String
    ''' <summary>
    ''' Declared (50), so each holds 51 strings, 0 to 50. Many arrays below share this bound.
    ''' </summary>
    Public TextSlotsI(50) As String
    Public TextSlotsJ(50) As String
    Public ObjectSlotN As Object
    Public ObjectSlotO As Object
    Public TextSlotsK(30) As String
    ''' <summary>
    ''' 51 by 31 cells (1581 references), all Nothing until filled. ObjectGridB, C and D have the
    ''' same shape.
    ''' </summary>
    Public ObjectGridA(50, 30) As Object
    Public ObjectSlotP As Object
    Public ObjectSlotQ As Object
    Public TextValueCJ As String

    Public TextSlotsL(50) As String
    Public TextSlotsM(50) As String
    Public TextSlotsN(50) As String
    Public TextSlotsO(50) As String
    Public TextSlotsP(50) As String
    Public TextSlotsQ(50) As String
    Public TextSlotsR(50) As String
    Public TextSlotsS(50) As String
    Public ObjectSlotsB(50) As Object
    Public ObjectSlotsC(50) As Object

    Public ObjectSlotR As Object
    Public ObjectSlotsD(50) As Object
    Public ObjectSlotsE(50) As Object
    Public ObjectSlotsF(50) As Object
    Public TextSlotsT(50) As String
    Public TextSlotsU(50) As String
    Public TextSlotsV(50) As String
    Public TextSlotsW(50) As String
    Public TextSlotsX(50) As String
    Public TextSlotsY(50) As String
    Public ObjectGridB(50, 30) As Object

    Public TextSlotsZ(50) As String
    Public TextSlotsAA(50) As String
    ''' <summary>
    ''' 51 rows by 14 columns (714 strings). TextGridB(50, 10) has 51 by 11 (561).
    ''' </summary>
    Public TextGridA(50, 13) As String
    Public TextGridB(50, 10) As String

    Public TextSlotsAB(50) As String
    Public TextSlotsAC(50) As String
    Public TextSlotsAD(50) As String
    Public TextSlotsAE(50) As String
    Public TextSlotsAF(50) As String
    Public ObjectSlotS As Object
    Public TextSlotsAG(12) As String
    Public TextSlotsAH(50) As String

    Public TextSlotsAI(50) As String
    Public TextSlotsAJ(50) As String
    Public TextSlotsAK(50) As String
    Public ObjectGridC(50, 30) As Object
    Public ObjectGridD(50, 30) As Object
    Public TextValueCK As String
    Public ObjectSlotT As Object
    Public ObjectSlotU As Object
    Public ObjectSlotV As Object
    Public ObjectSlotW As Object

    Public TextValueCL As String
    Public TextValueCM As String
    Public TextValueCN As String
    Public ObjectSlotX As Object
    Public TextSlotsAL(10) As String
    Public ObjectSlotsG(10) As Object
    Public ObjectSlotY As Object
    Public TextSlotsAM(10) As String
    Public ObjectSlotsH(10) As Object
    Public TextValueCO As String
    Public TextValueCP As String
    Public ObjectSlotZ As Object
    Public TextSlotsAN(10) As String
    Public ObjectSlotsI(10) As Object
    Public TextSlotsAO(10) As String
    Public TextSlotsAP(10) As String
    Public TextSlotsAQ(10) As String
    Public ObjectSlotAA As Object
    Public ObjectSlotAB As Object
    Public TextValueCQ As String
    Public TextSlotsAR(10) As String
    Public TextSlotsAS(10) As String
    Public TextSlotsAT(10) As String
    Public TextValueCR As String
    Public TextValueCS As String
    Public TextValueCT As String
    Public TextValueCU As String
    Public ObjectSlotAC As Object
    Public ObjectSlotAD As Object
    ''' <summary>
    ''' 266 entries, 0 to 265, matching WidthLimit.
    ''' </summary>
    Public ObjectSlotsJ(265) As Object
    Public TextSlotsAU(265) As String
    Public TextValueCV As String
    Public ObjectSlotAE As Object
    ''' <summary>
    ''' 266 by 21 (5586 strings). TextGridD, E and F have the same shape.
    ''' </summary>
    Public TextGridC(265, 20) As String
    Public TextGridD(265, 20) As String
    Public ObjectSlotsK(265) As Object
    Public TextSlotsAV(265) As String
    Public TextSlotsAW(265) As String
    Public TextSlotsAX(265) As String
    Public TextSlotsAY(265) As String
    Public TextSlotsAZ(265) As String
    Public TextSlotsBA(265) As String
    Public TextSlotsBB(265) As String
    Public TextGridE(265, 20) As String
    Public TextGridF(265, 20) As String
    Public ObjectSlotsL(265) As Object
    Public ObjectSlotsM(265) As Object
    Public ObjectSlotsN(265) As Object
    Public ObjectSlotsO(265) As Object
    Public ObjectSlotAF As Object
    Public TextSlotsBC(265) As String
    Public TextSlotsBD(265) As String
    Public TextSlotsBE(265) As String
    Public TextSlotsBF(265) As String
    Public TextSlotsBG(265) As String
    Public TextSlotsBH(200) As String
    Public ObjectSlotAG As Object
    Public TextSlotsBI(100) As String
    Public ObjectSlotAH As Object
    Public TextSlotsBJ(100) As String
    Public ObjectSlotAI As Object

    Public ShortSlotE As Short
    Public ShortSlotF As Short
    Public ObjectSlotsP(50) As Object
    ''' <summary>
    ''' 76 by 51 (3876 cells). The first bound equals SeventyFiveLimit; ObjectGridE shares the
    ''' shape.
    ''' </summary>
    Public TextGridG(75, 50) As String
    Public TextGridH(75, 50) As String
    Public TextGridI(75, 50) As String
    Public TextGridJ(75, 50) As String

    Public ObjectGridE(75, 50) As Object
    Public TextSlotsBK(265) As String
    Public ObjectSlotsQ(265) As Object
    Public ObjectSlotAJ As Object
    Public TextSlotsBL(150) As String
    Public TextSlotsBM(150) As String
    Public TextSlotsBN(150) As String
    Public TextSlotsBO(150) As String
    Public ObjectSlotAK As Object
    Public TextSlotsBP(75) As String
    Public TextSlotsBQ(75) As String
    Public TextValueCW As String
    Public TextValueCX As String
    Public TextValueCY As String
    Public TextValueCZ As String

    ''' <summary>
    ''' Rank 2 but unsized, so it is Nothing until a ReDim that supplies two bounds. ReDim Preserve
    ''' can resize only the last dimension.
    ''' </summary>
    Public ObjectGridF(,) As Object
    Public ObjectSlotsR(106) As Object
    Public ObjectSlotsS(170) As Object
    Public ObjectSlotAL As Object
    Public ObjectSlotAM As Object
    Public ObjectSlotAN As Object
    Public ObjectSlotAO As Object
    Public ObjectSlotAP As Object
    Public ObjectSlotAQ As Object
    Public TextSlotsBR(100) As String
    Public ObjectSlotsT(170) As Object
    ''' <summary>
    ''' 76 by 171, which is 12,996 strings, allocated up front.
    ''' </summary>
    Public TextGridK(75, 170) As String
    Public ObjectSlotsU(75) As Object
    Public ObjectSlotAR As Object
    Public TextSlotsBS(400) As String
    ''' <summary>
    ''' 76 by 107 by 12, which is 97,584 Object references allocated at module initialization. ReDim
    ''' Preserve on it could change only the third dimension.
    ''' </summary>
    Public ObjectCubeA(75, 106, 11) As Object
    Public TextGridL(75, 170) As String

    Public TextSlotsBT(500) As String
    Public TextSlotsBU(500) As String
    Public TextValueDA As String
    Public ObjectSlotAS As Object
    Public TextSlotsBV(10) As String
    Public TextSlotsBW(10) As String
    Public TextValueDB As String
    Public TextValueDC As String
    Public ObjectSlotAT As Object
    Public TextValueDD As String
    Public ShortSlotG As Short

    Public TextValueDE As String
    Public ShortSlotH As Short
    Public ShortSlotI As Short
    Public TextValueDF As String
    Public TextValueDG As String
    Public TextValueDH As String
    Public ShortSlotJ As Short
    Public ShortSlotK As Short
    Public TextValueDI As String
    Public ShortSlotL As Short
    Public ShortSlotM As Short
    Public TextValueDJ As String
    Public ShortSlotN As Short

    ''' <summary>
    ''' 124 is both the column count of InfoGrid and the upper bound of TextSlotsCC and TextSlotsCD,
    ''' which therefore hold 125 entries each.
    ''' </summary>
    Public Const SlotCount As Short = 124
    Public TextSlotsBX() As String
    Public ObjectSlotAU As Object
    Public ObjectSlotAV As Object
    Public ObjectSlotAW As Object

    Public TextValueDK As String
    Public ObjectSlotAX As Object
    Public ObjectSlotAY As Object
    Public ObjectSlotAZ As Object
    Public ObjectSlotBA As Object
    Public ObjectSlotBB As Object
    Public ObjectSlotBC As Object
    Public TextValueDL As String
    Public ShortSlotO As Short
    ''' <summary>
    ''' 4001 rows by 17 columns (68,017 references). The row bound matches LargeLimit.
    ''' </summary>
    Public ObjectGridG(4000, 16) As Object
    Public ObjectSlotBD As Object
    Public TextSlotsBY(1000) As String
    Public TextSlotsBZ(1000) As String
    Public TextSlotsCA(1000) As String
    Public TextSlotsCB(1000) As String
    ''' <summary>
    ''' Indexes 0 to 124, one more slot than InfoGrid's 0 to 123 columns.
    ''' </summary>
    Public TextSlotsCC(124) As String
    Public TextSlotsCD(124) As String
    Public TextValueDM As String
    Public TextValueDN As String
    Public ObjectSlotBE As Object
    Public ObjectSlotBF As Object
    Public TextSlotsCE(50) As String
    Public TextSlotsCF(50) As String
    Public TextSlotsCG(50) As String
    Public TextSlotsCH(50) As String
    Public TextSlotsCI(50) As String
    Public TextSlotsCJ(50) As String
    Public TextValueDO As String
    Public ObjectSlotBG As Object
    Public TextSlotsCK(50) As String
    Public ObjectSlotBH As Object
    Public ObjectSlotBI As Object
    Public TextSlotsCL(6) As String
    Public TextSlotsCM(6) As String
    Public TextSlotsCN(6) As String
    Public ObjectSlotBJ As Object
    Public TextValueDP As String
    Public TextValueDQ As String
    Public ObjectSlotBK As Object
    Public ObjectSlotBL As Object
    Public TextValueDR As String
    Public TextSlotsCO(17) As String

    Public ObjectSlotsV(17) As Object
    Public ObjectSlotBM As Object
    Public ObjectSlotBN As Object
    Public ObjectSlotBO As Object
    Public TextSlotsCP(20) As String
    Public TextSlotsCQ(20) As String
    Public TextSlotsCR(20) As String
    Public TextSlotsCS(20) As String
    Public TextSlotsCT(20) As String
    Public TextSlotsCU(20) As String
    Public TextSlotsCV(20) As String

    Public TextValueDS As String
    Public TextValueDT As String
    Public TextValueDU As String
    Public ObjectSlotBP As Object

    ''' <summary>
    ''' Each constant starts with a semicolon and lists key=value pairs separated by semicolons, so
    ''' it is built to be appended to another such string. All seven share the CP and COUNTRY pairs
    ''' and differ only in LANGID.
    ''' </summary>
    Public Const LangIdEnUS As String = ";LANGID=0x0809;CP=1252;COUNTRY=0"
    Public Const LangIdEsMX As String = ";LANGID=0x040A;CP=1252;COUNTRY=0"
    Public Const LangIdSvSE As String = ";LANGID=0x0413;CP=1252;COUNTRY=0"
    Public Const LangIdFrFR As String = ";LANGID=0x040C;CP=1252;COUNTRY=0"
    Public Const LangIdNbNO As String = ";LANGID=0x0414;CP=1252;COUNTRY=0"
    Public Const LangIdCsCZ As String = ";LANGID=0x040F;CP=1252;COUNTRY=0"
    Public Const LangIdThTH As String = ";LANGID=0x041D;CP=1252;COUNTRY=0"

    ''' <summary>
    ''' Distinct powers of two, so they can be combined with Or and tested with And: FlagOne Or
    ''' FlagFour is 5, and 5 And FlagTwo is 0.
    ''' </summary>
    Public Const FlagOne As Short = 1
    Public Const FlagTwo As Short = 2
    Public Const FlagFour As Short = 4

    Public ObjectSlotBQ As Object
    Public TextSlotsCW(50) As String
    Public TextSlotsCX(50) As String
    Public TextValueDV As String
    Public TextValueDW As String
    Public ObjectSlotBR As Object
    Public ObjectSlotBS As Object
    Public ObjectSlotBT As Object
    Public ObjectSlotBU As Object
    Public TextValueDX As String
    Public TextValueDY As String
    Public TextValueDZ As String
    Public TextValueEA As String
    Public TextValueEB As String
    Public ShortSlotP As Short
    Public ShortSlotQ As Short
    Public ObjectSlotBV As Object
    Public ObjectSlotBW As Object
    Public ObjectSlotBX As Object
    Public ObjectSlotBY As Object
    Public TextValueEC As String
    Public TextValueED As String
    Public TextValueEE As String
    Public ObjectSlotBZ As Object
    Public TextValueEF As String
    Public TextValueEG As String
    Public TextValueEH As String
    Public TextValueEI As String
    Public TextValueEJ As String
    Public ObjectSlotCA As Object
    Public TextValueEK As String
    Public TextValueEL As String
    Public TextValueEM As String
    Public TextValueEN As String
    Public TextValueEO As String
    Public TextValueEP As String
    Public TextValueEQ As String
    Public TextValueER As String
    Public TextValueES As String
    Public TextValueET As String
    Public ObjectSlotCB As Object
    Public ObjectSlotCC As Object
    Public ObjectSlotCD As Object
    Public ObjectSlotCE As Object
    Public ObjectSlotCF As Object
    Public TextValueEU As String
    Public TextValueEV As String
    Public TextValueEW As String
    Public TextValueEX As String
    Public TextValueEY As String
    Public TextValueEZ As String
    Public TextValueFA As String
    Public ObjectSlotCG As Object

    Public TextSlotsCY(4) As String
    Public TextValueFB As String
    Public TextValueFC As String
    Public TextValueFD As String
    Public TextValueFE As String
    Public TextValueFF As String
    Public TextValueFG As String
    Public ObjectSlotCH As Object
    Public ObjectSlotCI As Object
    Public ObjectSlotCJ As Object
    Public TextValueFH As String
    Public TextValueFI As String
    Public ObjectSlotCK As Object
    Public ObjectSlotCL As Object
    Public FlagC As Boolean
    Public ObjectSlotCM As Object
    Public TextValueFJ As String
    Public ObjectSlotCN As Object
    Public ObjectSlotCO As Object
    Public ObjectSlotCP As Object
    Public ObjectSlotCQ As Object
    Public TextSlotsCZ(35) As String
    Public ObjectSlotCR As Object
    Public TextValueFK As String
    Public ShortSlotR As Short
    Public TextValueFL As String
    Public TextValueFM As String
    Public ObjectSlotCS As Object
    Public TextValueFN As String
    Public TextValueFO As String
    Public TextValueFP As String
    ''' <summary>
    ''' Unsized; it stays Nothing until ReDim.
    ''' </summary>
    Public ObjectSlotsW() As Object
    Public ObjectSlotCT As Object
    Public ObjectSlotCU As Object
    Public ObjectSlotCV As Object
    Public TextValueFQ As String
    Public TextValueFR As String
    Public TextValueFS As String
    Public TextValueFT As String
    Public TextValueFU As String
    Public TextValueFV As String
    Public TextValueFW As String
    Public TextValueFX As String
    Public TextValueFY As String
    Public TextValueFZ As String
    Public ObjectSlotCW As Object
    Public ObjectSlotCX As Object
    Public ObjectSlotCY As Object
    Public ObjectSlotCZ As Object
    Public ObjectSlotDA As Object
    Public ShortSlotS As Short
    Public ShortSlotT As Short
    Public TextValueGA As String
    Public TextValueGB As String
    Public TextValueGC As String
    Public ShortSlotU As Short

    Public TextSlotsDA() As String
    Public TextSlotsDB() As String
    Public TextSlotsDC() As String
    ''' <summary>
    ''' A resizable Short array. Each element carries the same -32768 to 32767 range as the scalar
    ''' Short slots.
    ''' </summary>
    Public ShortSlotsA() As Short
    Public ShortSlotV As Short
    Public ShortSlotW As Short
    Public TextValueGD As String
    Public ShortSlotX As Short
    Public ShortSlotY As Short
    Public TextSlotsDD() As String
    Public TextSlotsDE() As String
    Public ShortSlotZ As Short
    Public TextSlotsDF() As String
    Public TextSlotsDG() As String
    Public TextSlotsDH() As String
    Public TextSlotsDI() As String
    Public TextSlotsDJ() As String
    Public TextSlotsDK() As String
    Public TextSlotsDL() As String
    Public TextSlotsDM() As String
    Public TextSlotsDN() As String
    Public ShortSlotAA As Short
    Public TextValueGE As String
    Public TextValueGF As String
    Public TextValueGG As String
    Public TextValueGH As String
    Public TextValueGI As String
    Public ObjectSlotDB As Object
    Public ShortSlotAB As Short
    Public ShortSlotAC As Short
    Public TextSlotsDO() As String
    Public ShortSlotAD As Short
    Public TextSlotsDP() As String
    Public ShortSlotAE As Short
    Public TextSlotsDQ() As String
    Public TextValueGJ As String
    Public TextValueGK As String
    Public TextValueGL As String
    Public TextValueGM As String
    Public TextValueGN As String
    Public TextValueGO As String
    Public TextValueGP As String
    Public TextValueGQ As String
    Public TextValueGR As String
    Public TextValueGS As String
    Public TextValueGT As String
    Public TextValueGU As String
    Public TextValueGV As String
    Public TextValueGW As String

    Public TextSlotsDR() As String
    Public TextValueGX As String
    Public TextValueGY As String
    Public TextValueGZ As String
    Public TextValueHA As String
    Public TextValueHB As String
    Public TextValueHC As String
    Public TextValueHD As String
    Public TextValueHE As String
    Public TextValueHF As String
    Public TextValueHG As String
    Public TextValueHH As String
    Public TextValueHI As String
    Public ObjectSlotDC As Object
    Public ObjectSlotDD As Object
    Public TextValueHJ As String

    Public TextValueHK As String
    Public TextValueHL As String
    Public TextValueHM As String
    ''' <summary>
    ''' Equals the number of bits in the VB Integer type.
    ''' </summary>
    Public Const BitWidth As Integer = 32
    ''' <summary>
    ''' -1 is below the zero lower bound of every array here, so it can't be mistaken for a valid
    ''' index.
    ''' </summary>
    Public Const NoneIndex As Short = -1
    ''' <summary>
    ''' A single set bit, 2^27 (134,217,728). An expression such as x And FlagMask is nonzero only
    ''' when that bit is set in x.
    ''' </summary>
    Public Const FlagMask As Integer = &H8000000
    ''' <summary>
    ''' Integer zero as a named constant. Comparing against it matches numeric zero only, not
    ''' Nothing or empty text.
    ''' </summary>
    Public Const ZeroValue As Integer = 0

    Public ShortSlotAF As Short
    Public TextSlotsDS() As String
    Public ShortSlotAG As Short
    Public ShortSlotAH As Short
    Public TextSlotsDT() As String
    Public TextValueHN As String
    Public ShortSlotAI As Short
    Public ShortSlotAJ As Short
    Public TextSlotsDU() As String
    Public TextValueHO As String
    Public TextValueHP As String
    Public TextValueHQ As String
    Public TextValueHR As String
    Public TextValueHS As String
    Public TextValueHT As String
    Public TextValueHU As String
    Public TextValueHV As String
    Public TextValueHW As String
    Public TextValueHX As String
    Public TextValueHY As String
    Public TextValueHZ As String
    Public TextValueIA As String
    Public TextValueIB As String
    Public TextValueIC As String
    Public TextValueID As String
    Public TextValueIE As String
    Public TextValueIF As String
    Public TextValueIG As String
    Public TextValueIH As String
    Public TextValueII As String
    Public TextValueIJ As String
    Public TextValueIK As String
    Public TextValueIL As String
    Public TextValueIM As String
    Public TextValueIN As String
    Public TextValueIO As String
    Public TextValueIP As String
    Public ObjectSlotDE As Object
    Public TextValueIQ As String
    Public TextValueIR As String
    Public TextValueIS As String
    Public TextValueIT As String
    Public TextValueIU As String
    Public TextValueIV As String
    Public TextValueIW As String
    Public TextValueIX As String
    Public TextValueIY As String
    Public TextValueIZ As String
    Public TextValueJA As String
    Public TextValueJB As String
    ''' <summary>
    ''' The only Double in the module, giving about 15 to 16 significant digits against Single's
    ''' seven.
    ''' </summary>
    Public RatioValue As Double
    Public TextValueJC As String
    Public TextValueJD As String
    Public TextValueJE As String
    Public TextValueJF As String
    Public TextValueJG As String
    Public TextValueJH As String
    Public TextValueJI As String
    Public TextValueJJ As String

    Public ShortSlotAK As Short
    Public TextSlotsDV() As String
    Public ShortSlotAL As Short
    Public TextSlotsDW() As String
    Public TextValueJK As String
    Public ShortSlotAM As Short
    Public TextSlotsDX() As String
    Public ShortSlotAN As Short
    Public ShortSlotAO As Short
    Public ShortSlotAP As Short
    Public ShortSlotAQ As Short
    Public ShortSlotAR As Short

    ''' <summary>
    ''' These record arrays are unsized and stay Nothing until ReDim. After ReDim, each element is a
    ''' fresh structure with Nothing strings and zero numbers.
    ''' </summary>
    Public NamePairs() As NamePair
    ''' <summary>
    ''' Elements are value types, so ProfileRowsA(i).JobName = x writes into the array directly.
    ''' Copying an element to a local and editing the local leaves the array unchanged.
    ''' </summary>
    Public ProfileRowsA() As ProfileRecord
    Public ExtendedRowsA() As ExtendedRecord
    ''' <summary>
    ''' Holds RecordRow values. Filling it from ExtendedRowsA needs field-by-field copying, because
    ''' the two structure types aren't assignment-compatible.
    ''' </summary>
    Public WideRowsA() As RecordRow
    Public TextSlotsDY() As String

    Public TextValueJL As String
    Public TextValueJM As String
    Public TextValueJN As String
    Public TextValueJO As String
    Public TextValueJP As String

    Public TextValueJQ As String
    Public TextValueJR As String
    Public TextValueJS As String
    Public TextValueJT As String
    Public TextValueJU As String

    Public TextValueJV As String
    Public TextValueJW As String
    Public TextValueJX As String
    Public TextValueJY As String
    Public TextValueJZ As String

    Public TextValueKA As String
    Public TextValueKB As String
    Public TextValueKC As String
    Public TextValueKD As String
    Public TextValueKE As String

    Public TextValueKF As String
    Public TextValueKG As String
    Public TextValueKH As String
    Public TextValueKI As String
    Public TextValueKJ As String

    Public TextValueKK As String
    Public TextValueKL As String
    Public TextValueKM As String
    Public TextValueKN As String
    Public TextValueKO As String

    Public TextValueKP As String
    Public TextValueKQ As String
    Public TextValueKR As String
    Public TextValueKS As String
    Public TextValueKT As String

    Public TextValueKU As String
    Public TextValueKV As String
    Public TextValueKW As String
    Public TextValueKX As String
    Public TextValueKY As String
    Public TextValueKZ As String
    Public TextValueLA As String

    Public TextValueLB As String
    Public TextValueLC As String
    Public TextValueLD As String
    Public TextValueLE As String

    Public TextValueLF As String
    Public TextValueLG As String
    Public TextValueLH As String

    Public TextValueLI As String
    ''' <summary>
    ''' TextSlotsDZ and TextSlotsEA are unsized and need ReDim before use.
    ''' </summary>
    Public TextSlotsDZ() As String

    Public ShortSlotAS As Short
    Public TextSlotsEA() As String

    Public TextValueLJ As String
    ''' <summary>
    ''' Integer, like RowCount, so its range is far wider than the Short counters above.
    ''' </summary>
    Public CodeCount As Integer


    Public TextValueLK As String

End Module
End Namespace

Namespace LookupTables
''' <summary>
''' The rest of the shared tables and flags: the members the other modules read and write here.
''' </summary>
Partial Module StaticTables

    Public _VirPosi As Integer
    ''' <summary>
    ''' RowLines(20) declares 21 elements, indexes 0 to 20.
    ''' </summary>
    Public AncillaryExtras() As String
    Public AncillaryStreetNames() As String
    Public AreaTextA As String
    Public AreaValueA As Integer
    Public AreaValueB As Integer
    Public Borderflag As Boolean
    Public CategoryText As String
    Public cerx6QGlpo As String
    Public Chg_col As Integer
    Public CountBX As Integer
    Public CountDS As Integer
    Public EmphasisFlag As Boolean
    Public eovequfSEC As String
    Public TextSlotsBXCount As Integer
    Public FileOptionFlag As Boolean
    Public FormatFlag As Boolean
    Public HeaderFlag As Boolean
    Public LineFlag As Boolean
    Public LotCount As Short
    Public mBOKY2dAtb() As String
    Public NewLinesFlag As Boolean
    Public SendWaitFlag As Boolean
    Public OptionalText As String
    Public OutputFlag As Boolean
    Public OutputMode As String
    Public PEVD92rKQf As Integer
    Public PhotoOutsideAir As Boolean
    Public PictureOption As Boolean
    Public pK3KecuLgJ() As String
    Public ProcessFlag As Boolean
    Public ProcessOpened As Boolean
    Public RealPropertyState As String
    Public ReportKind As String
    Public ReportLanguage As String
    ''' <summary>
    ''' The text-writing subs of ReportTexts.ReportBuilder compare ReportMode with table values: for
    ''' one tested value, AppendCommentText, AppendRemarkText, AppendDetailText and BuildSummaryText
    ''' write nothing, and CollectReportLines returns after forming its title.
    ''' </summary>
    Public ReportMode As String
    Public ReportType As String
    Public RowLines(20) As String
    Public SchemeCode As String
    Public TextSlotsDSCount As Integer
    Public SearchName As String
    Public SecondLineCount As Integer
    Public StatusFlag As Boolean
    Public SyncErrorCode As Integer
    Public TemplatePath As String
    Public TextFlag As Boolean
    Public TextValueMode As String
    Public toimlAxYd7 As String
    Public TotalsOnTop As Integer
    Public Uabi0Hk2Nv As String
    Public WindowsTempDirectory As String
    ''' <summary>
    ''' WriteEntryBlock reads WriteDraftOnDoc once per call and passes it as the flag of every
    ''' ProcessInputText call it makes.
    ''' </summary>
    Public WriteDraftOnDoc As Boolean
    ''' <summary>
    ''' The text-writing subs copy WriteFlag into a local, pass it ByRef to ProcessInputText and
    ''' store the result back, so the writer can change it from one call to the next.
    ''' </summary>
    Public WriteFlag As Boolean

End Module
End Namespace

Namespace RALVORIA.Applications
Partial Public Class RALVORIA_Applications_Functions

    ''' <summary>
    ''' The extra-data layout of SetLayoutSettingsExtraData is read for this product.
    ''' </summary>
    Friend Const RALVORIA_Process_Temperature As Boolean = True

    ' Column names of the configuration tables that SetLayoutSettingsExtraData reads: each is the
    ' name after its prefix.
    Friend Const ExtraData_IDDatabaseConnection As String = "IDDatabaseConnection"
    ''' <summary>
    ''' The ExtraData_ constants name columns of the extra-data table, and only their string values
    ''' reach a lookup. Renaming a constant leaves the column read unchanged, while editing its text
    ''' changes which column is read.
    ''' </summary>
    Friend Const ExtraData_ProcessType As String = "ProcessType"
    Friend Const ExtraData_UniqueIdColumn As String = "UniqueIdColumn"
    ''' <summary>
    ''' Holds the same text as ColumnLayout_IDDatabaseConnectionExtraData below, so both constants
    ''' name an identically spelt column, each in its own table.
    ''' </summary>
    Friend Const ExtraData_IDDatabaseConnectionExtraData As String = "IDDatabaseConnectionExtraData"
    Friend Const ExtraData_ShowCheckboxNotApplicable As String = "ShowCheckboxNotApplicable"
    Friend Const ExtraData_ShowCheckboxMarkedAsFinished As String = "ShowCheckboxMarkedAsFinished"
    Friend Const ColumnLayout_IDDatabaseConnectionExtraData As String = "IDDatabaseConnectionExtraData"
    ''' <summary>
    ''' Identical in text to ComboboxSelections_ColumnNameDatabase, so one column name serves the
    ''' lookups of both the column-layout and the combobox-selection tables.
    ''' </summary>
    Friend Const ColumnLayout_ColumnNameDatabase As String = "ColumnNameDatabase"
    Friend Const ColumnLayout_Label As String = "Label"
    Friend Const ColumnLayout_TooltipText As String = "TooltipText"
    Friend Const ColumnLayout_Visible As String = "Visible"
    Friend Const ColumnLayout_Editable As String = "Editable"
    Friend Const ColumnLayout_Width As String = "Width"
    Friend Const ColumnLayout_StatusColumn As String = "StatusColumn"
    Friend Const ColumnLayout_InspectionTypeColumn As String = "InspectionTypeColumn"
    Friend Const ColumnLayout_ShowInDetails1 As String = "ShowInDetails1"
    Friend Const ColumnLayout_ShowInDetails2 As String = "ShowInDetails2"
    Friend Const ColumnLayout_Type As String = "Type"
    Friend Const ComboboxSelections_ColumnNameDatabase As String = "ColumnNameDatabase"
    Friend Const ComboboxSelections_Name As String = "Name"
    Friend Const ComboboxSelections_StatusOverview As String = "StatusOverview"
    ''' <summary>
    ''' SetWhenCreated, SetWhenSentToInspector and SetWhenResultsReceived here are column names. The
    ''' read-only properties with similar names at the end of the class hold the expected Yes value
    ''' instead, so the two sets are not interchangeable.
    ''' </summary>
    Friend Const ComboboxSelections_SetWhenSentToInspector As String = "SetWhenSentToInspector"
    Friend Const ComboboxSelections_SetWhenResultsReceived As String = "SetWhenResultsReceived"
    Friend Const ComboboxSelections_SetWhenCreated As String = "SetWhenCreated"
    Friend Const ComboboxSelections_SetWhenAuthorizedInspector As String = "SetWhenAuthorizedInspector"
    Friend Const ComboboxSelections_SetWhenAuthorizedSeniorInspector As String = "SetWhenAuthorizedSeniorInspector"
    Friend Const ComboboxSelections_SetWhenAuthorizedAKI As String = "SetWhenAuthorizedAKI"
    Friend Const ComboboxSelections_SetWhenSentMail As String = "SetWhenSentMail"
    Friend Const ComboboxSelections_SetWhenSentNDT As String = "SetWhenSentNDT"
    Friend Const ComboboxSelections_SetWhenReceivedNDT As String = "SetWhenReceivedNDT"
    Friend Const ComboboxSelections_SetWhenExported As String = "SetWhenExported"
    Friend Const ComboboxSelections_ResultsInPartFinished As String = "ResultsInPartFinished"
    ''' <summary>
    ''' The value is spelt Columnname with a lower-case n, unlike the ColumnNameDatabase constants
    ''' above, so a case-sensitive comparison treats these as different names.
    ''' </summary>
    Friend Const DependendDateColumns_ColumnnameCombolist As String = "ColumnnameCombolist"
    Friend Const DependendDateColumns_ColumnnameDatabase As String = "ColumnnameDatabase"

    ' The server configuration file whose sections Group1, Group2, ... name the result groups.
    Friend Const ConfigFilename As String = "RALVORIA_Server.ini"
    ''' <summary>
    ''' Holds only the prefix, so a lookup must append the group number itself; for example, "Group"
    ''' &amp; 2 gives the section Group2.
    ''' </summary>
    Friend Const ConfigGroupPrefix As String = "Group"
    Friend Const ConfigResultnrSection As String = "Resultnr"

    ' The values the layout settings take, as text.
    Friend Class EnumYesNo
        ''' <summary>
        ''' Mixed-case Yes/No, while EnumYES_NO below holds the upper-case forms. A setting compared
        ''' with one of them by an exact, case-sensitive comparison does not match the other.
        ''' </summary>
        Public Const Yes As String = "Yes"
        Public Const No As String = "No"
    End Class
    Friend Class EnumYES_NO
        Public Const YES As String = "YES"
        Public Const NO As String = "NO"
    End Class
    ''' <summary>
    ''' Yes and No have the same text as in EnumYesNo. YesLeftofDetail is a third value that a plain
    ''' Yes/No check would not recognise.
    ''' </summary>
    Friend Class EnumYesNoDetail
        Public Const Yes As String = "Yes"
        Public Const No As String = "No"
        Public Const YesLeftofDetail As String = "YesLeftofDetail"
    End Class
    ''' <summary>
    ''' Only the No value is defined for the status-column setting.
    ''' </summary>
    Friend Class EnumYesNoStatusColumn
        Public Const No As String = "No"
    End Class
    ''' <summary>
    ''' ColumnStatusShow is what the StatusColumn property below is initialised to.
    ''' </summary>
    Friend Class ColumnLayoutStatusColumn
        Public Const ColumnStatusShow As String = "ColumnStatusShow"
        Public Const ColumnStatusDoNotShow As String = "ColumnStatusDoNotShow"
    End Class
    ''' <summary>
    ''' ShowType is what the InspectionTypeColumn property below is initialised to.
    ''' </summary>
    Friend Class EnumInspectionTypesShowDetails
        Public Const ShowType As String = "ShowType"
        Public Const DoNotShowType As String = "DoNotShowType"
    End Class
    Friend Class EnumCheckBoxNotApplicable
        Public Const ShowCheckboxNone As String = "ShowCheckboxNone"
    End Class
    Friend Class EnumCheckBoxMarkedAsFinished
        Public Const ShowCheckboxNotChecked As String = "ShowCheckboxNotChecked"
    End Class
    ''' <summary>
    ''' The combobox data type in text form. EnumAllDatatypesByNumber holds the numeric form "4", so
    ''' a data-type setting may be met in either spelling.
    ''' </summary>
    Friend Class EnumAllDatatypesByText
        Public Const DatatypeTextCombo As String = "Combobox"
    End Class
    Friend Class EnumAllDatatypesByNumber
        Public Const DatatypeNumberCombo As String = "4"
    End Class
    Friend Class EnumSpecialColumnNames
        Public Const GetResnrFromGroup As String = "GetResnrFromGroup"
        Public Const GetControlchartTypeFromGroup As String = "GetControlchartTypeFromGroup"
    End Class

    ' What LoadAndValidateConfigurationManager looks for in the extra-data layout: the status
    ' column, the inspection-type column and the selections set on creation, on sending to the
    ' inspector and on receiving results.
    Friend ReadOnly Property StatusColumn As String = ColumnLayoutStatusColumn.ColumnStatusShow
    Friend ReadOnly Property InspectionTypeColumn As String = EnumInspectionTypesShowDetails.ShowType
    Friend ReadOnly Property SetWhenCreated As String = EnumYesNo.Yes
    Friend ReadOnly Property SetWhenSentToInspector As String = EnumYesNo.Yes
    Friend ReadOnly Property SetWhenResultsReceived As String = EnumYesNo.Yes

End Class
End Namespace

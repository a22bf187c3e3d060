' Declares the value types that hold configuration: general and path settings, user and
' function-level role flags, email settings, data-connection definitions, and a result code with a
' message for reading configuration. The connection types nest. A connection holds its own column
' layouts and one extra-data definition. That definition holds interface settings for each
' concerned data type, and each of those has further column layouts whose combo selections and
' dependent date columns are arrays. Because these are Structures they copy on assignment, but the
' arrays inside them stay shared between copies. HMergedCell is a grid text cell that paints the
' text of the first cell in a column range across every cell of that range.
Option Strict On

Imports RALVORIA.General
Imports System.Windows.Forms
Imports Microsoft.VisualBasic

Namespace RALVORIA.Applications
Partial Public Class RALVORIA_Applications_Functions

    Public Structure RALVORIA_General_Config
        Dim CompanyName As String
        Dim CompanyGCSID As String
    End Structure

    ''' <summary>
    ''' All path settings are plain Strings, and nothing in this structure checks that they exist or
    ''' are well formed.
    ''' </summary>
    Public Structure RALVORIA_Paths_Config
        Dim UsersFolder As String
        Dim RALVORIAServerConfig As String
        Dim Database As String
        Dim ProjectFolder As String
        Dim LocationFilesLockingProject As String
        Dim InspectionDefinitions As String
        Dim RALVORIAServerFolderSentData As String
        Dim RALVORIAServerFolderReceivedResultsPocketLRS As String
        Dim CREFiles As String
        Dim CredoExportThickness As String
        Dim CredoExportVisualFindings As String
        Dim TaldaToInspectionConfig As String
        Dim TaldaToInspectionProgram As String
        Dim TaldaToInspectionInspections As String
        Dim TaldaToInspectionData As String
    End Structure

    ''' <summary>
    ''' Role flags here and in RALVORIA_User_Data are Strings, not Booleans, so tests against them
    ''' compare text.
    ''' </summary>
    Public Structure RALVORIA_FunctionLevels_Data

        Dim Name As String
        Dim FunctionLevelID As String
        Dim ConfigurationManager As String
        Dim ProgressControl As String
        Dim BusinessReports As String
        Dim Scoping As String
        Dim Workload As String

        Dim Inspector As String
        Dim SeniorInspector As String
        Dim AKI As String

    End Structure

    ''' <summary>
    ''' Carries the same role flags as RALVORIA_FunctionLevels_Data under the same names, plus
    ''' per-user screen settings.
    ''' </summary>
    Public Structure RALVORIA_User_Data

        Dim Name As String
        Dim Login As String
        Dim FunctionLevel_ID As String
        Dim ConfigurationManager As String
        Dim ProgressControl As String
        Dim BusinessReports As String
        Dim Scoping As String
        Dim Workload As String

        Dim Inspector As String
        Dim SeniorInspector As String
        Dim AKI As String

        ''' <summary>
        ''' This is an array field, so a fresh value holds Nothing here until code allocates it, and
        ''' copies of the structure share the same array.
        ''' </summary>
        Dim IDDatabaseConnection() As String

        Dim IDProgressControlSettings As String

        ''' <summary>
        ''' Each of the seven phases (Scoping, Preparation, Execution, FollowUp, Reporting, Review,
        ''' AdminCO) has an NA setting and a ManuallyFinished setting, both held as Strings.
        ''' </summary>
        Dim ScopingCheckboxNA As String
        Dim ScopingCheckboxManuallyFinished As String

        Dim PreparationCheckboxNA As String
        Dim PreparationCheckboxManuallyFinished As String

        Dim ExecutionCheckboxNA As String
        Dim ExecutionCheckboxManuallyFinished As String

        Dim FollowUpCheckboxNA As String
        Dim FollowUpCheckboxManuallyFinished As String

        Dim ReportingCheckboxNA As String
        Dim ReportingCheckboxManuallyFinished As String

        Dim ReviewCheckboxNA As String
        Dim ReviewCheckboxManuallyFinished As String

        Dim AdminCOCheckboxNA As String
        Dim AdminCOCheckboxManuallyFinished As String

        ''' <summary>
        ''' There are five filter slots, and each pairs by number with the DefaultFilterNDescription
        ''' field below it.
        ''' </summary>
        Dim DefaultFilter1 As String
        Dim DefaultFilter2 As String
        Dim DefaultFilter3 As String
        Dim DefaultFilter4 As String
        Dim DefaultFilter5 As String

        Dim DefaultFilter1Description As String
        Dim DefaultFilter2Description As String
        Dim DefaultFilter3Description As String
        Dim DefaultFilter4Description As String
        Dim DefaultFilter5Description As String

    End Structure

    ''' <summary>
    ''' The explicit values start with OK = 0, so a Result field that is never assigned reads as OK
    ''' rather than as an error.
    ''' </summary>
    Public Enum ReadConfigConfigurationManager_ResultCode
        OK = 0
        NOTOK = 1
        NOTACTIVATED = 2
        XMLCouldNotBeOpened = 3
        DataRowCouldNotBeRead = 4
        DeEnCryptionError = 5
    End Enum

    Public Structure ReadConfigConfigurationManager_Result
        Dim Result As ReadConfigConfigurationManager_ResultCode
        Dim Message As String
    End Structure

    ''' <summary>
    ''' The visibility fields are Booleans, while the editable, status and FieldnameDatabaseLength
    ''' fields are Strings, so tests on those compare text.
    ''' </summary>
    Public Structure RALVORIA_DataConnections_ColumnLayout
        Dim FieldnameDatabase As String
        Dim FieldnameDatabaseLength As String
        Dim Label As String
        Dim ToolTipText As String
        Dim Width As Integer
        Dim VisibleOverview As Boolean
        Dim EditableOverview As String
        Dim VisibleDetails As Boolean
        Dim EditableDetails As String
        Dim StatusColumnOverview As String
        Dim Type As String
        ''' <summary>
        ''' These are the choices for a combo-type column; the array is Nothing until allocated.
        ''' </summary>
        Dim Selections() As RALVORIA_SelectionsCombo_Data
    End Structure
    ''' <summary>
    ''' Port, authentication and SSL switches are held as Strings, not as Integer or Boolean.
    ''' </summary>
    Public Structure EmailSettings

        Dim SMTP As String
        Dim SMTPPort As String
        Dim UseAuthentication As String
        Dim CredentialsAccount As String
        Dim CredentialsPassword As String
        Dim UseSSL As String

    End Structure


    Public Structure RALVORIA_SelectionsCombo_Data
        Dim Name As String
        Dim StatusOverview As String
        Dim SetWhenSentToInspector As String
        Dim SetWhenResultsReceived As String
        Dim SetWhenCreated As String
        Dim SetWhenAuthorizedInspector As String
        Dim SetWhenAuthorizedSeniorInspector As String
        Dim SetWhenAuthorizedAKI As String
        Dim SetWhenSentMail As String
        Dim SetWhenSentNDT As String
        Dim SetWhenReceivedNDT As String
        Dim SetWhenExported As String
        Dim ResultsInPartFinished As String
    End Structure


    ''' <summary>
    ''' Ties one connection to its column layout and to one nested extra-data definition. That
    ''' definition is copied along with this value, but the arrays inside it are shared.
    ''' </summary>
    Public Structure RALVORIA_DataConnections_Data
        Dim Name As String
        Dim IDDatabaseConnection As String
        Dim TypeOfConnection As DataConnectionTypeOfConnection
        Dim Query As String
        Dim UniqueIdColumn As String
        Dim TitleDetailForm As String
        Dim IDDatabaseConnectionExtraData As String
        Dim UniqueIdColumnType As String
        Dim ProjectFolderSubFolderName As String
        Dim AKITenPercent As String
        Dim DataSourceFile As String
        Dim OracleDataSource As String
        Dim OracleUser As String
        Dim OraclePassword As String
        Dim ColumnLayout() As RALVORIA_DataConnections_ColumnLayout
        Dim DatabaseConnectionExtraData As RALVORIA_DataConnectionsExtraData_Data
    End Structure

    ''' <summary>
    ''' Values 0 to 4 are the Preparation kinds and 5 to 9 are the matching Overview kinds in the
    ''' same order. So for each of the five, the Overview value equals the Preparation value plus 5;
    ''' for example OverviewNDT = 8 = PreparationNDT 3 + 5.
    ''' </summary>
    Public Enum DataConnectionsExtraData_ConcernsDataType
        PreparationDocumentsToCreate = 0
        PreparationDocumentsCreated = 1
        PreparationExternalDocuments = 2
        PreparationNDT = 3
        PreparationEventProgress = 4
        OverviewDocumentsToCreate = 5
        OverviewDocumentsCreated = 6
        OverviewExternalDocuments = 7
        OverviewNDT = 8
        OverviewEventProgress = 9
    End Enum

    Public Structure RALVORIA_DependendDateColumns
        Dim DatabaseFieldName As String
    End Structure

    ''' <summary>
    ''' Extra-data counterpart of the main column layout. It has a single Visible/Editable pair
    ''' instead of separate overview and details pairs, and it adds dependent date columns per
    ''' column.
    ''' </summary>
    Public Structure RALVORIA_DataConnectionsExtraData_ColumnLayout
        Dim FieldnameDatabase As String
        Dim Label As String
        Dim Width As Integer
        Dim Visible As Boolean
        Dim Editable As String
        Dim Type As String
        Dim TooltipText As String
        Dim StatusColumn As String
        Dim InspectionTypeColumn As String
        Dim ShowInDetails1 As String
        Dim ShowInDetails2 As String
        Dim Selections() As RALVORIA_SelectionsCombo_Data
        Dim DependendDateColumns() As RALVORIA_DependendDateColumns
    End Structure

    Public Structure RALVORIA_DataConnectionsExtraData_Data
        Dim Name As String
        Dim IDDatabaseConnectionExtraData As String
        Dim TypeOfConnection As DataConnectionTypeOfConnection
        Dim DataSourceFile As String
        Dim OracleDataSource As String
        Dim OracleUser As String
        Dim OraclePassword As String
        Dim UniqueIdColumn As String
        Dim SaveType As String
        Dim ExtraDataInterfaceSettings() As RALVORIA_ExtraDataInterfaceSettings_Data
    End Structure

    ''' <summary>
    ''' There is one entry per concerned data type, with its own UniqueIdColumn and SaveType
    ''' alongside those on the extra-data definition.
    ''' </summary>
    Public Structure RALVORIA_ExtraDataInterfaceSettings_Data
        Dim ConcernsDataType As DataConnectionsExtraData_ConcernsDataType
        Dim UniqueIdColumn As String
        Dim SaveType As String
        Dim ShowCheckboxNotApplicable As String
        Dim ShowCheckboxMarkedAsFinished As String
        Dim ColumnLayout() As RALVORIA_DataConnectionsExtraData_ColumnLayout
    End Structure

    ''' <summary>
    ''' Holds the type both as the enum and as the raw text it came from; Type stays Unknown (0)
    ''' when never set.
    ''' </summary>
    Public Structure InspectionConnection
        Dim Type As InspectionConnection_Type
        Dim TypeFromXML As String
        Dim DefinitionFile As String
        Dim TypeOfDocumentTextual As String
        Dim ExecuteImmediately As Boolean
    End Structure

    Public Enum InspectionConnection_Type
        Unknown = 0
        PreparationIWLForm = 1
        PreparationCSForm = 2
        PreparationIPForm = 3
    End Enum

End Class

''' <summary>
''' Text cell that, together with the other cells of its row from LeftColumn to RightColumn, shows
''' the Value of the LeftColumn cell as one text spanning the range. The text covers only those
''' cells of the range that are HMergedCells running this Paint with the same bounds.
''' </summary>
Public Class HMergedCell : Inherits DataGridViewTextBoxCell

    ''' <summary>
    ''' Both bounds are inclusive column indexes and default to 0, so a cell whose bounds are never
    ''' set treats column 0 as a one-column range.
    ''' </summary>
    Private _leftColumn As Integer = 0
    Private _rightColumn As Integer = 0

    ''' <summary>
    ''' The default text font is Arial at 15, in points (the Font constructor's default unit), until
    ''' FontSize replaces it.
    ''' </summary>
    Private _font As Font = _
                New Font("Arial", 15, FontStyle.Regular)
    Private _brush As Brush = Brushes.Black

    Public Property LeftColumn() As Integer
        Get
            Return _leftColumn
        End Get
        Set(ByVal Value As Integer)
            _leftColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' Parameterized write-only property: cell.FontSize(name) = size builds a new Regular-style
    ''' Font from that family and size, and it falls back to Arial when name is Nothing or empty.
    ''' </summary>
    Public WriteOnly Property FontSize(ByVal Font As String) As Integer
        Set(ByVal Value As Integer)
            If IsNothing(Font) OrElse Font = "" Then
                Font = "Arial"
            End If
            _font = New Font(Font, Value, FontStyle.Regular)
        End Set
    End Property

    ''' <summary>
    ''' Sets the brush for the text only; the background and separator lines keep their fixed system
    ''' colors.
    ''' </summary>
    Public WriteOnly Property ForeColor() As Brush
        Set(ByVal Value As Brush)
            _brush = Value
        End Set
    End Property

    Public Property RightColumn() As Integer
        Get
            Return _rightColumn
        End Get
        Set(ByVal Value As Integer)
            _rightColumn = Value
        End Set
    End Property


    ''' <summary>
    ''' Replaces the base painting entirely because MyBase.Paint is never called. So cellStyle,
    ''' selection state, errorText and formattedValue are not drawn; only the background, the
    ''' separator lines and the first cell's text are.
    ''' </summary>
    Protected Overrides Sub Paint( _
               ByVal graphics As System.Drawing.Graphics, _
                ByVal clipBounds As System.Drawing.Rectangle, _
                ByVal cellBounds As System.Drawing.Rectangle, _
                ByVal rowIndex As Integer, _
                ByVal cellState As System.Windows.Forms.DataGridViewElementStates, _
                ByVal value As Object, _
                ByVal formattedValue As Object, _
                ByVal errorText As String, _
                ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle, _
                ByVal advancedBorderStyle As System.Windows.Forms.DataGridViewAdvancedBorderStyle, _
                ByVal paintParts As System.Windows.Forms.DataGridViewPaintParts)

        ' Any exception while painting ends this cell's painting at that point and leaves whatever
        ' was already drawn. Examples are a column index outside the row in the width loops, or a
        ' Nothing Value in the LeftColumn cell, whose ToString then throws.
        Try

            Dim r As Int32

            Dim columnDisp As Integer = ColumnIndex - _leftColumn

            Using borderPen As New Pen(Brushes.Black)

            ' Draw the entire cell from scratch. 
            Using fillBrush As New SolidBrush(SystemColors.ControlLightLight)
                ' Fills the whole cellBounds and so covers the grid's own cell borders; the only
                ' borders left visible are the lines drawn below.
                graphics.FillRectangle( _
                    fillBrush, cellBounds)
            End Using
            ' Draw a line separating the message cells from one 
            ' another. 
            Using linePen As New Pen(SystemColors.ControlDark)
                ' The line sits at Bottom - 1 so it stays inside cellBounds and is not painted
                ' over by the row beneath.
                graphics.DrawLine( _
                    linePen, _
                     cellBounds.Left, cellBounds.Bottom - 1, _
                    cellBounds.Right, cellBounds.Bottom - 1)
            End Using

            ' If this cell is the last cell in the merged series, 
            ' then draw a line separating this set of merged cells 
            ' from the next set. 
            If ColumnIndex = _rightColumn Then
                ' Only the RightColumn cell gets a right edge, so cells inside the range show no
                ' vertical divider and read as one wide cell.
                Using edgePen As New Pen(SystemColors.ControlDark)
                    graphics.DrawLine( _
                        edgePen, _
                         cellBounds.Right - 1, cellBounds.Top, _
                        cellBounds.Right - 1, cellBounds.Bottom)
                End Using
            End If

            ' The text will be aligned with the top-left corner 
            ' of the first cell in the series. 
            Dim alignmentArea As RectangleF = RectangleF.Empty
            Using format As New StringFormat()
            format.Alignment = StringAlignment.Near
            format.LineAlignment = StringAlignment.Near
            ' Text wider than the merged width ends in an ellipsis, because trimming is measured
            ' against the whole merged rectangle and not against this cell alone.
            format.Trimming = StringTrimming.EllipsisCharacter

            ' Calculate the width of the merged cell. 
            Dim mergedCellWidth As Integer = 0
            ' Sums the widths of the cells from LeftColumn to RightColumn inclusive. For example,
            ' columns 2 to 4 with widths 50, 60 and 70 give 180, and if LeftColumn is greater than
            ' RightColumn the loop does not run and the width stays 0.
            For r = _leftColumn To _rightColumn
                mergedCellWidth = _
                    (mergedCellWidth + _
                    (OwningRow.Cells(r).Size.Width))
            Next

            ' Calculate the elapsed distance from the beginning of  
            ' the series to the current cell. 
            Dim leftWidth As Integer = 0
            ' Adds the widths of the cells before this one in the range. In the example above,
            ' column 3 gets 50 and column 4 gets 110, while the LeftColumn cell runs zero
            ' iterations and gets 0.
            For r = _leftColumn To ColumnIndex - 1
                leftWidth = _
                    (leftWidth + _
                    OwningRow.Cells(r).Size.Width)
            Next

            ' Get the text from the first cell in the series. 
            Dim first As String = OwningRow.Cells(_leftColumn).Value.ToString()

            alignmentArea = New RectangleF( _
                        cellBounds.Left, _
                        cellBounds.Top + 2, _
                        mergedCellWidth, cellBounds.Height)
            ' Shifts the rectangle left by leftWidth so that it starts at the LeftColumn cell's
            ' left edge. In the example, column 3 lays out 180 pixels of text starting 50 pixels
            ' left of its own Left.
            alignmentArea = New RectangleF(cellBounds.Left - leftWidth, _
                                            cellBounds.Top + 2, _
                                            mergedCellWidth, cellBounds.Height)

            ' Each cell of the series draws the text at the series origin, clipped to its own
            ' bounds, so together the cells show it across the merged range.
            If ColumnIndex >= _leftColumn AndAlso ColumnIndex <= _rightColumn Then
                ' Saving the state lets Restore below drop the narrowed clip, so it does not
                ' affect the painting of other cells.
                Dim state As System.Drawing.Drawing2D.GraphicsState = graphics.Save()
                ' Intersect keeps the clip inside the region the grid had already set, so no cell
                ' paints beyond what the grid allowed.
                graphics.SetClip(cellBounds, System.Drawing.Drawing2D.CombineMode.Intersect)

                ' Draw the text of the first cell. 
                graphics.DrawString( _
                    first, _font, _brush, alignmentArea, format)
                graphics.Restore(state)
            End If
            End Using
            End Using

        Catch exc As Exception

            ' The exception is only traced, not rethrown, so one failing cell does not stop the
            ' grid from painting the others.
            Trace.WriteLine(exc.ToString)

        End Try

    End Sub

End Class
End Namespace

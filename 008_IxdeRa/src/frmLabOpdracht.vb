<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmLabOpdracht
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, assigning a different control to one detaches
    ''' its Handles-bound handlers from the old control and attaches them to the new one.
    ''' Reassigning a field therefore rewires its events instead of adding a second subscription.
    ''' </summary>
    Friend WithEvents dgvMonstersAanmelden As System.Windows.Forms.DataGridView
    Friend WithEvents lblKlantcode As System.Windows.Forms.Label
    Friend WithEvents txtContactpersoonNaam As System.Windows.Forms.TextBox
    Friend WithEvents txtOpmerking As System.Windows.Forms.TextBox
    Friend WithEvents TabOpdracht As System.Windows.Forms.TabControl
    Friend WithEvents tabpageAlgemeen As System.Windows.Forms.TabPage
    Friend WithEvents tabpageAnalyses As System.Windows.Forms.TabPage
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents BestandToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpslaanEnDoorgaanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnBestandSluitenZonderOpslaan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tstrpSaveAndClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstrpAnnuleren As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblOpmerking As System.Windows.Forms.Label
    Friend WithEvents lblKlantcodeValue As System.Windows.Forms.Label
    Friend WithEvents lblProjectName As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lblLaboratorium As System.Windows.Forms.Label
    Friend WithEvents cmbLaboratorium As System.Windows.Forms.ComboBox
    Friend WithEvents lblDatumOpdrachtValue As System.Windows.Forms.Label
    Friend WithEvents lblOrdernummer As System.Windows.Forms.Label
    Friend WithEvents txtOrdernummer As System.Windows.Forms.TextBox
    Friend WithEvents lblAanlevering As System.Windows.Forms.Label
    Friend WithEvents dtpAanlevering As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblReserveringsnummer As System.Windows.Forms.Label
    Friend WithEvents txtReserveringsnummer As System.Windows.Forms.TextBox
    Friend WithEvents lblUrgentie As System.Windows.Forms.Label
    Friend WithEvents cmbUrgentie As System.Windows.Forms.ComboBox
    Friend WithEvents lblDatumOpdracht As System.Windows.Forms.Label
    Friend WithEvents txtContactpersoonTelefoon As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtContactpersoonEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtContactpersoonFunctie As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lstUrgentiesShadow As System.Windows.Forms.ListBox
    Friend WithEvents pnlExtraInformatie As System.Windows.Forms.Panel
    Friend WithEvents lblExtraInformatie As System.Windows.Forms.Label
    Friend WithEvents lblPakketSamenstelling As System.Windows.Forms.Label
    Friend WithEvents lstPakkettenShadow As System.Windows.Forms.ListBox
    Friend WithEvents lstPakkettenSamenstelling As System.Windows.Forms.ListBox
    Friend WithEvents lblExtraInformatie2 As System.Windows.Forms.Label
    Friend WithEvents lblExtraInformatie1 As System.Windows.Forms.Label
    Friend WithEvents btnVolgende As System.Windows.Forms.Button
    Friend WithEvents lblVerplicht1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lstMonstersShadow As System.Windows.Forms.ListBox
    Friend WithEvents btnAanmaken As System.Windows.Forms.Button
    ''' <summary>
    ''' This column and AnalysePakket are combo box columns. Their cells accept only values present
    ''' in the column's items or data source. Any other value raises the grid's DataError event when
    ''' the cell is formatted or displayed.
    ''' </summary>
    Friend WithEvents Monstercode As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents RuimteMonster As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BronObject As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A member named Type hides System.Type inside this class. Code here must write System.Type or
    ''' use GetType to reach the framework type.
    ''' </summary>
    Friend WithEvents Type As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AnalysePakket As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Opmerking As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ButtonDeleteRow As System.Windows.Forms.DataGridViewButtonColumn

    Private _lines() As String
    Private _extraLines() As String
    Private _laboratoryName As String
    Private _contactPersonName As String
    Private _configReader As Configuration2.IniFile
    Private _firstFieldText As String
    Private _customerCode As String
    Private _orderNumber As String
    Private _fourthFieldText As String
    Private _formIcon As System.Drawing.Icon
    Private _gridFont2 As System.Drawing.Font
    Private _urgencyName As String
    Private _remark As String
    Private _selectedValue As String
    Private _analysisIndex As Integer
    Private _analysisNames() As String
    Private _packageNames() As String
    Private _selectedPackageIds() As Integer
    Private _monsterSpace As String
    Private _monsterRemark As String
    Private _selectedIndex As Integer
    Private _addedNames() As String
    Private _result As OpdrachtResult
    Private _statusMessage As String
    Private _isCompact As Boolean
    Private _isExpanded As Boolean
    Private _headerFont As System.Drawing.Font
    Private _normalFont As System.Drawing.Font
    Private _gridFont As System.Drawing.Font

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base Form disposal run even if disposing the component
        ' container throws. Without it the window handle and child controls would not be released.
        Try
            ' Managed objects are released only when disposing is True. A False call comes from
            ' the finalizer, when those objects may already be finalized. _components stays
            ' Nothing when no designer components were registered, so the check also guards that
            ' case.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class

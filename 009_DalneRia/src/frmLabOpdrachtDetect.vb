<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmLabOpdrachtDetect
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, assigning a new control to any of them moves
    ''' every Handles-bound handler to the new instance. Replacing a control at runtime therefore
    ''' keeps its event wiring.
    ''' </summary>
    Friend WithEvents dgvMonstersAanmelden As System.Windows.Forms.DataGridView
    Friend WithEvents txtAdmContAchternaam As System.Windows.Forms.TextBox
    Friend WithEvents lblAdmContNaam As System.Windows.Forms.Label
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
    Friend WithEvents lblProjectName As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lblProjectcodeValue As System.Windows.Forms.Label
    Friend WithEvents lblAdres As System.Windows.Forms.Label
    Friend WithEvents lblActiefGemeten As System.Windows.Forms.Label
    Friend WithEvents lblProjectcode As System.Windows.Forms.Label
    Friend WithEvents txtAdmContTelefoon As System.Windows.Forms.TextBox
    Friend WithEvents lblAdmContTelefoon As System.Windows.Forms.Label
    Friend WithEvents txtAdmContEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblAdmContEmail As System.Windows.Forms.Label
    Friend WithEvents pnlExtraInformatie As System.Windows.Forms.Panel
    Friend WithEvents lblExtraInformatie As System.Windows.Forms.Label
    Friend WithEvents lblPakketSamenstelling As System.Windows.Forms.Label
    Friend WithEvents lstPakkettenShadow As System.Windows.Forms.ListBox
    Friend WithEvents lstPakkettenSamenstelling As System.Windows.Forms.ListBox
    Friend WithEvents lblExtraInformatie2 As System.Windows.Forms.Label
    Friend WithEvents lblExtraInformatie1 As System.Windows.Forms.Label
    Friend WithEvents btnVolgende As System.Windows.Forms.Button
    Friend WithEvents lstMonstersShadow As System.Windows.Forms.ListBox
    Friend WithEvents btnAanmaken As System.Windows.Forms.Button
    Friend WithEvents lblTechContHead As System.Windows.Forms.Label
    Friend WithEvents lblTechContTelefoon As System.Windows.Forms.Label
    Friend WithEvents lblTechContEmail As System.Windows.Forms.Label
    Friend WithEvents lblTechContNaam As System.Windows.Forms.Label
    Friend WithEvents lblAdmContHead As System.Windows.Forms.Label
    Friend WithEvents txtAdmContTussenvoegsel As System.Windows.Forms.TextBox
    Friend WithEvents txtAdmContVoorletters As System.Windows.Forms.TextBox
    Friend WithEvents pnlBronInspecteerbaar As System.Windows.Forms.Panel
    Friend WithEvents optActiefGemetenJa As System.Windows.Forms.RadioButton
    Friend WithEvents optActiefGemetenNee As System.Windows.Forms.RadioButton
    Friend WithEvents lblPlaatsValue As System.Windows.Forms.Label
    Friend WithEvents lblAdresValue As System.Windows.Forms.Label
    Friend WithEvents lblPlaats As System.Windows.Forms.Label
    Friend WithEvents txtTechContTussenvoegsel As System.Windows.Forms.TextBox
    Friend WithEvents txtTechContVoorletters As System.Windows.Forms.TextBox
    Friend WithEvents txtTechContTelefoon As System.Windows.Forms.TextBox
    Friend WithEvents txtTechContEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtTechContAchternaam As System.Windows.Forms.TextBox
    Friend WithEvents lblLaboratoriumValue As System.Windows.Forms.Label
    Friend WithEvents Monstercode As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents RuimteMonster As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BronObject As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The brackets are required because Type is a reserved word in Visual Basic. Refer to this
    ''' column as [Type] in code.
    ''' </summary>
    Friend WithEvents [Type] As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BemonsterdVolume As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AnalysePakket As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Opmerking As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ButtonDeleteRow As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents lblVoorLuchtmonsters As System.Windows.Forms.Label

    ''' <summary>
    ''' These arrays are declared without bounds, so each one is Nothing until it is sized or
    ''' assigned. Code that indexes them must run only after they have been filled.
    ''' </summary>
    Private _lookupValues() As String
    Private _extraRows() As String

    Private _projectCode As String
    Private _displayText As String
    Private _projectAddress As String
    Private _contactEmail As String
    Private _contactPhone As String

    ''' <summary>
    ''' This field starts as Nothing and stays so until an IniFile is assigned.
    ''' </summary>
    Private _pendingSettings As SettingsModels.IniFile

    Private _formIcon As System.Drawing.Icon
    Private _baseFont As System.Drawing.Font
    Private _projectDirectory As String
    Private _monsterName As String
    Private _sampleNote As String
    Private _packageCode As String
    Private _roomCode As String
    Private _configFile As String
    Private _packageItems() As String
    Private _statusText As String
    Private _activeLaboIndex As Integer
    Private _analysisItems() As String

    ''' <summary>
    ''' This array is also Nothing until assigned, and its element type is the nested OpdrachtResult
    ''' of this form.
    ''' </summary>
    Private _results As frmLabOpdrachtDetect.OpdrachtResult()
    Private _monsterCount As Integer
    Private _centralConfigDirectory As String

    ''' <summary>
    ''' Both flags start False, and the Integer fields above start at 0, until code sets them.
    ''' </summary>
    Private _isLoaded As Boolean
    Private _isSaving As Boolean

    Private _gridFont As System.Drawing.Font
    Private _inventoryFont As System.Drawing.Font
    Private _boldFont As System.Drawing.Font
    Private _checkboxOptionsFont As System.Drawing.Font

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even when disposing the component container
        ' throws. Without it, the form's own window handle and base resources would stay
        ' unreleased after such a failure.
        Try
            ' disposing is False when the call comes from the finalizer, and other managed objects
            ' must not be touched then. _components stays Nothing when the designer placed no
            ' components that need a container, so it is checked before use.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class

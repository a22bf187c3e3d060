' Partial Windows Forms class that holds per-instance form state and releases designer components
' when the form is disposed. That state includes lookup and package string arrays, project and
' contact text, fonts, an icon, a settings file and OpdrachtResult records.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmLabOpdrachtDetect
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Private _lookupValues() As String
    Private _extraRows() As String

    Private _projectCode As String
    Private _displayText As String
    Private _projectAddress As String
    Private _contactEmail As String
    Private _contactPhone As String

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
    ''' The element type is OpdrachtResult, a type nested inside this same form class.
    ''' </summary>
    Private _results As frmLabOpdrachtDetect.OpdrachtResult()
    Private _monsterCount As Integer
    Private _centralConfigDirectory As String

    Private _isLoaded As Boolean
    Private _isSaving As Boolean

    Private _gridFont As System.Drawing.Font
    Private _inventoryFont As System.Drawing.Font
    Private _boldFont As System.Drawing.Font
    Private _checkboxOptionsFont As System.Drawing.Font

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from finalization, so the container is left
            ' alone. The Nothing check covers forms where no container was created.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base form always releases its own resources, even if
            ' disposing the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class

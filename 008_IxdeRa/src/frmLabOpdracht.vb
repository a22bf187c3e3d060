' Windows Forms form class whose shown part holds the form's state fields and releases its
' designer component container when the form is disposed.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmLabOpdracht
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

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
        ' The Try/Finally makes sure the base Form cleanup still runs even if disposing the
        ' component container throws.
        Try
            ' When disposing is False, the call comes from the finalizer, so other managed objects
            ' must not be touched. _components stays Nothing if the designer never created a
            ' container, so the null check avoids a NullReferenceException.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class

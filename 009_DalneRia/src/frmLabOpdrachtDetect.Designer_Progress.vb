Partial Public Class frmLabOpdrachtDetect
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "



#End Region
    ''' <summary>
    ''' WithEvents ties any method with a Handles clause on this field to whatever grid the field
    ''' holds. Assigning another control moves those handlers to it, and setting the field to
    ''' Nothing detaches them.
    ''' </summary>
    Friend WithEvents _monstersAanmeldenGrid As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Friend access lets other code in the same assembly read and change these controls directly,
    ''' so renaming or removing one can break callers outside this class.
    ''' </summary>
    Friend WithEvents _contactLastNameBox As System.Windows.Forms.TextBox
    Friend WithEvents _titleLabel As System.Windows.Forms.Label
    Friend WithEvents _remarksBox As System.Windows.Forms.TextBox
    Friend WithEvents _opdrachtTabs As System.Windows.Forms.TabControl
    Friend WithEvents _generalTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _analysesTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _menuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents _fileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _saveAndContinueMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _closeWithoutSavingMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _toolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents _saveAndCloseButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _cancelButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _remarksLabel As System.Windows.Forms.Label
    Friend WithEvents _projectNameLabel As System.Windows.Forms.Label
    Friend WithEvents _splitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents _projectCodeValueLabel As System.Windows.Forms.Label
    Friend WithEvents _addressLabel As System.Windows.Forms.Label
    Friend WithEvents _activeMeasuredLabel As System.Windows.Forms.Label
    Friend WithEvents _projectCodeLabel As System.Windows.Forms.Label
    Friend WithEvents _contactPhoneBox As System.Windows.Forms.TextBox
    Friend WithEvents _contactPhoneLabel As System.Windows.Forms.Label
    Friend WithEvents _contactEmailBox As System.Windows.Forms.TextBox
    Friend WithEvents _contactEmailLabel As System.Windows.Forms.Label
    Friend WithEvents _extraInfoPanel As System.Windows.Forms.Panel
    Friend WithEvents _extraInfoLabel As System.Windows.Forms.Label
    Friend WithEvents _packageCompositionLabel As System.Windows.Forms.Label
    Friend WithEvents _packagesShadowList As System.Windows.Forms.ListBox
    Friend WithEvents _packageCompositionList As System.Windows.Forms.ListBox
    Friend WithEvents _extraInfo2Label As System.Windows.Forms.Label
    Friend WithEvents _extraInfo1Label As System.Windows.Forms.Label
    Friend WithEvents _nextButton As System.Windows.Forms.Button
    Friend WithEvents _pageLabel2 As System.Windows.Forms.Label
    Friend WithEvents _pageLabel3 As System.Windows.Forms.Label

End Class

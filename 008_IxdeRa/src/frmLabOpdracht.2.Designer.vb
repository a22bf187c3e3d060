Partial Class frmLabOpdracht
    Inherits System.Windows.Forms.Form

    Friend WithEvents monstersGrid As System.Windows.Forms.DataGridView
    Friend WithEvents customerCodeLabel As System.Windows.Forms.Label
    Friend WithEvents contactPersonNameBox As System.Windows.Forms.TextBox
    Friend WithEvents label4 As System.Windows.Forms.Label
    Friend WithEvents commentBox As System.Windows.Forms.TextBox
    Friend WithEvents orderTabs As System.Windows.Forms.TabControl
    Friend WithEvents generalTab As System.Windows.Forms.TabPage
    Friend WithEvents analysesTab As System.Windows.Forms.TabPage
    Friend WithEvents menuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents fileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents saveAndContinueMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents closeWithoutSavingMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents saveAndCloseButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents cancelButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents commentLabel As System.Windows.Forms.Label
    Friend WithEvents customerCodeValueLabel As System.Windows.Forms.Label
    Friend WithEvents projectNameLabel As System.Windows.Forms.Label
    Friend WithEvents splitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents laboratoryLabel As System.Windows.Forms.Label
    Friend WithEvents laboratoryComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents orderDateValueLabel As System.Windows.Forms.Label
    Friend WithEvents orderNumberLabel As System.Windows.Forms.Label
    Friend WithEvents orderNumberBox As System.Windows.Forms.TextBox
    Friend WithEvents deliveryLabel As System.Windows.Forms.Label
    Friend WithEvents deliveryDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents reservationNumberLabel As System.Windows.Forms.Label
    Friend WithEvents reservationNumberBox As System.Windows.Forms.TextBox
    Friend WithEvents urgencyLabel As System.Windows.Forms.Label
    Friend WithEvents urgencyComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents orderDateLabel As System.Windows.Forms.Label
    Friend WithEvents contactPhoneBox As System.Windows.Forms.TextBox
    Friend WithEvents contactPhoneLabel As System.Windows.Forms.Label
    Friend WithEvents contactEmailBox As System.Windows.Forms.TextBox
End Class

Partial Class Inspectie
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbTimewaxAddReportDateTimeTijd As System.Windows.Forms.ComboBox
    Friend WithEvents lblTimewaxAddReportDateTimeTijd As System.Windows.Forms.Label

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lblOrdernummer As System.Windows.Forms.Label
    Friend WithEvents txtOrdernummer As System.Windows.Forms.TextBox
    Friend WithEvents chkTimewaxSetHardeBoeking As System.Windows.Forms.CheckBox
    Friend WithEvents chkTimewaxReportSetHardeBoeking As System.Windows.Forms.CheckBox

    Friend WithEvents lblGUID As System.Windows.Forms.Label
    Friend WithEvents lblGUIDLabel As System.Windows.Forms.Label
    Friend WithEvents btnGUIDPrintQRSticker As System.Windows.Forms.Button
    Friend WithEvents btnGUIDCreateQRSticker As System.Windows.Forms.Button
    Friend WithEvents btnGUIDRefresh As System.Windows.Forms.Button

    Friend WithEvents lblLAVSActiveringscode As System.Windows.Forms.Label
    Friend WithEvents txtLAVSActiveringscode As System.Windows.Forms.TextBox
    Friend WithEvents lblLAVSProjectnummer As System.Windows.Forms.Label
    Friend WithEvents txtLAVSProjectnummer As System.Windows.Forms.TextBox
    Friend WithEvents sepLAVSProjectImporteren As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnLAVSProjectImporteren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkLAVSOpnemenInComplex As System.Windows.Forms.CheckBox
    Friend WithEvents lblLAVSOpnemenInComplex As System.Windows.Forms.Label
    Friend WithEvents btnLAVSProjectnummerImporteren As System.Windows.Forms.Button

    Friend WithEvents btnMailPlanning As System.Windows.Forms.Button

    Friend WithEvents lblRuimteMinimumMonstersKleef As System.Windows.Forms.Label
    Friend WithEvents lblRuimteMinimumMonstersLucht As System.Windows.Forms.Label
    Friend WithEvents lblRuimteMinimumMonsters As System.Windows.Forms.Label
    Friend WithEvents updRuimteMinimumMonstersLucht As System.Windows.Forms.NumericUpDown
    Friend WithEvents updRuimteMinimumMonstersKleef As System.Windows.Forms.NumericUpDown
    Friend WithEvents DataGridViewTextBoxColumn19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ctxComplexStatusAdressen As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxComplexStatusRuimteBron As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxmenuCopyDataBronViaSelectielijst As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtOmvangNamelijk As System.Windows.Forms.TextBox
    Friend WithEvents lblOmvangNamelijk As System.Windows.Forms.Label
    Friend WithEvents btnStandaardTekstenOmvangToelichting As System.Windows.Forms.Button
    Friend WithEvents txtOmvangToelichting As System.Windows.Forms.TextBox
    Friend WithEvents lblOmvangToelichting As System.Windows.Forms.Label
    Friend WithEvents lblOmvang As System.Windows.Forms.Label
    Friend WithEvents lstOmvang As System.Windows.Forms.ListBox

    Friend WithEvents lblRisicobeoordelingBRL As Label
    Friend WithEvents lblRisicobeoordelingBRLLabel As Label

End Class

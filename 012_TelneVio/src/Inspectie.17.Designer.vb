Partial Class Inspectie
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnHelp2 As System.Windows.Forms.Button
    Friend WithEvents cmbPlanningAanvangTijdstip As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPlanningEindeVerwachtTijdstip As System.Windows.Forms.ComboBox
    Friend WithEvents tabpageAfronding As System.Windows.Forms.TabPage
    Friend WithEvents txtFocusboxAfronding As System.Windows.Forms.TextBox
    Friend WithEvents flowpanelProject As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents flowpanelRuimte As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents flowpanelBron As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblRuimteIndexAlgemeen As System.Windows.Forms.Label
    Friend WithEvents lblBronIndexAlgemeen As System.Windows.Forms.Label
    Friend WithEvents tabpageDeskresearchBronnen As System.Windows.Forms.TabPage
    Friend WithEvents tabpageNotitiesAfspraken As System.Windows.Forms.TabPage
    Friend WithEvents txtToekomstigGebruik As System.Windows.Forms.TextBox
    Friend WithEvents lblToekomstigGebruik As System.Windows.Forms.Label
    Friend WithEvents grdDeskresearchbron As System.Windows.Forms.DataGridView
    Friend WithEvents Omschrijving As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents [Type] As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents btnDeskresearchbronAdd As System.Windows.Forms.Button
    Friend WithEvents lstDeskresearchbron As System.Windows.Forms.ListBox
    Friend WithEvents btnDeskresearchbronEdit As System.Windows.Forms.Button
    Friend WithEvents btnDeskresearchbronDelete As System.Windows.Forms.Button
    Friend WithEvents lstDeskresearchbronSchaduw As System.Windows.Forms.ListBox
    Friend WithEvents lstNotitiesAfsprakenSchaduw As System.Windows.Forms.ListBox
    Friend WithEvents btnNotitiesAfsprakenDelete As System.Windows.Forms.Button
    Friend WithEvents btnNotitiesAfsprakenEdit As System.Windows.Forms.Button
    Friend WithEvents lstNotitiesAfspraken As System.Windows.Forms.ListBox
    Friend WithEvents btnNotitiesAfsprakenAdd As System.Windows.Forms.Button
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents tabpageLocatie As System.Windows.Forms.TabPage
    Friend WithEvents cmbBronVerwijdermethode As System.Windows.Forms.ComboBox
    Friend WithEvents lblBronVerwijdermethode As System.Windows.Forms.Label
    Friend WithEvents lblBouwjaar As System.Windows.Forms.Label
    Friend WithEvents txtBouwjaar As System.Windows.Forms.TextBox
    Friend WithEvents cmbProjectTechnischeRuimte As System.Windows.Forms.ComboBox
    Friend WithEvents lblProjectTechnischeRuimte As System.Windows.Forms.Label
    Friend WithEvents cmbProjectTypeobject As System.Windows.Forms.ComboBox
    Friend WithEvents lblProjectTypeobject As System.Windows.Forms.Label
    Friend WithEvents cmbProjectKelder As System.Windows.Forms.ComboBox
    Friend WithEvents lblProjectKelder As System.Windows.Forms.Label
    Friend WithEvents lstDoelRapport As System.Windows.Forms.ListBox
    Friend WithEvents lblDoelRapport As System.Windows.Forms.Label
    Friend WithEvents lblProjectFunctie As System.Windows.Forms.Label
End Class

Partial Class Inspectie
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtProjectFunctie As System.Windows.Forms.TextBox
    Friend WithEvents txtprojectfocusbox As System.Windows.Forms.TextBox
    Friend WithEvents lblRuimteAantalruimtes As System.Windows.Forms.Label
    Friend WithEvents txtRuimteAantalruimtes As System.Windows.Forms.TextBox
    Friend WithEvents txtRuimteBijzondereOmstandigheden As System.Windows.Forms.TextBox
    Friend WithEvents lblRuimteVermoedenAanwezigheidVelsavia As System.Windows.Forms.Label
    Friend WithEvents txtRuimteVermoedenAanwezigheidVelsavia As System.Windows.Forms.TextBox
    Friend WithEvents lblRuimteBijzondereOmstandigheden As System.Windows.Forms.Label
    Friend WithEvents txtBronBronnummer As System.Windows.Forms.TextBox
    Friend WithEvents lblBronBronnummer As System.Windows.Forms.Label
    Friend WithEvents cmbBronHoevNumEenheid As System.Windows.Forms.ComboBox
    Friend WithEvents txtBronHoevNumHoeveelheid As System.Windows.Forms.TextBox
    Friend WithEvents lblBronHoev1 As System.Windows.Forms.Label
    Friend WithEvents lblBronHoev As System.Windows.Forms.Label
    Friend WithEvents txtBronHoevNumAantal As System.Windows.Forms.TextBox
    Friend WithEvents txtBeperkteDoelRuimte As System.Windows.Forms.TextBox
    Friend WithEvents lblBeperkteDoelRuimte As System.Windows.Forms.Label
    Friend WithEvents TabPageRuimteUitslBep As System.Windows.Forms.TabPage
    Friend WithEvents lstUitslBepZBEShadow As System.Windows.Forms.ListBox
    Friend WithEvents btnUitslBepZBEEdit As System.Windows.Forms.Button
    Friend WithEvents lstUitslBepZBE As System.Windows.Forms.ListBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblAanleiding As System.Windows.Forms.Label
    Friend WithEvents cmbAanleiding As System.Windows.Forms.ComboBox
    Friend WithEvents txtOpdrachtomschrijving As System.Windows.Forms.TextBox
    Friend WithEvents lblOpdrachtOmschrijving As System.Windows.Forms.Label
    Friend WithEvents txtBronDestructief As System.Windows.Forms.TextBox
    Friend WithEvents lblBronDestructiefWerk As System.Windows.Forms.Label
    Friend WithEvents pnlBronDestructiefWerk As System.Windows.Forms.Panel
    Friend WithEvents optBronDestructiefNee As System.Windows.Forms.RadioButton
    Friend WithEvents optBronDestructiefJa As System.Windows.Forms.RadioButton
    Friend WithEvents tabpageUitsluitingenEnBeperkingen As System.Windows.Forms.TabPage
    Friend WithEvents lstBeperkingenSepShadow As System.Windows.Forms.ListBox
    Friend WithEvents btnBeperkingenSepEdit As System.Windows.Forms.Button
    Friend WithEvents lstBeperkingenSep As System.Windows.Forms.ListBox
    Friend WithEvents lblBeperkingenSep As System.Windows.Forms.Label
    Friend WithEvents tabEigenFormulieren As System.Windows.Forms.TabControl
    Friend WithEvents tabpageEigenformulier As System.Windows.Forms.TabPage
    Friend WithEvents lblFormulier As System.Windows.Forms.Label
    Friend WithEvents lstFormulierSchaduw As System.Windows.Forms.ListBox
    Friend WithEvents lstFormulier As System.Windows.Forms.ListView
    Friend WithEvents cmbProjectZolder As System.Windows.Forms.ComboBox
    Friend WithEvents lblZolder As System.Windows.Forms.Label
    Friend WithEvents lblBouwlagen As System.Windows.Forms.Label

End Class

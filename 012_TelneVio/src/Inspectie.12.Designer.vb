Partial Class Inspectie
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtEigenaarPostcode As System.Windows.Forms.TextBox
	Friend WithEvents lblEigenaarPostcodePlaats As System.Windows.Forms.Label
	Friend WithEvents lblOpdrachtgeverNaam As System.Windows.Forms.Label
	Friend WithEvents txtOpdrachtgeverNaam As System.Windows.Forms.TextBox
	Friend WithEvents lblEigenaarNaam As System.Windows.Forms.Label
	Friend WithEvents txtEigenaarNaam As System.Windows.Forms.TextBox
	Friend WithEvents tabInventarisatie As System.Windows.Forms.TabControl
	Friend WithEvents tabpageInventarisatieGegevens As System.Windows.Forms.TabPage
	Friend WithEvents lblDatumInspectie As System.Windows.Forms.Label
	Friend WithEvents txtDatumInspectie As System.Windows.Forms.TextBox
	Friend WithEvents lblInspecteurUitvoerend As System.Windows.Forms.Label
	Friend WithEvents txtOnderwerpOpmerking As System.Windows.Forms.TextBox
    Friend WithEvents txtOnderwerpAnders As System.Windows.Forms.TextBox
    Friend WithEvents txtOpmerkingAlgemeen As System.Windows.Forms.TextBox
    Friend WithEvents lblOpmerkingAlgemeen As System.Windows.Forms.Label
    Friend WithEvents mnBestandSluitenMETOplsaan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnBestandSluitenZonderOpslaan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabRuimteBronnen As System.Windows.Forms.TabControl
	Friend WithEvents TabPageRuimte As System.Windows.Forms.TabPage
	Friend WithEvents lblRuimteTreeviewIndex As System.Windows.Forms.Label
	Friend WithEvents lblRuimteAfmetingen As System.Windows.Forms.Label
	Friend WithEvents cmbRuimteUitvoerendInspecteur As System.Windows.Forms.ComboBox
	Friend WithEvents lblRuimteUitvoerendInspecteur As System.Windows.Forms.Label
	Friend WithEvents lblRuimteDatumUitvoering As System.Windows.Forms.Label
	Friend WithEvents txtRuimteOpmerkingen As System.Windows.Forms.TextBox
	Friend WithEvents lblRuimteOpmerkingen As System.Windows.Forms.Label
	Friend WithEvents btnRuimteSelectFoto As System.Windows.Forms.Button
	Friend WithEvents lblRuimteAfbeelding As System.Windows.Forms.Label
	Friend WithEvents lblRuimteOmschrijving As System.Windows.Forms.Label
	Friend WithEvents txtRuimteOmschrijving As System.Windows.Forms.TextBox
	Friend WithEvents lblRuimteNaam As System.Windows.Forms.Label
	Friend WithEvents txtRuimteNaam As System.Windows.Forms.TextBox
	Friend WithEvents TabPageBronnen As System.Windows.Forms.TabPage
	Friend WithEvents btnRuimteAdd As System.Windows.Forms.Button
	Friend WithEvents lblBronUitvoerendInspecteur As System.Windows.Forms.Label
	Friend WithEvents lblBronUitvoering As System.Windows.Forms.Label
	Friend WithEvents txtBronOpmerkingen As System.Windows.Forms.TextBox
	Friend WithEvents lblBronOpmerkingen As System.Windows.Forms.Label
	Friend WithEvents btnBronSelectFoto As System.Windows.Forms.Button
	Friend WithEvents lblBronAfbeelding As System.Windows.Forms.Label
	Friend WithEvents lblBronOmschrijving As System.Windows.Forms.Label
End Class

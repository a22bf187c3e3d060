Partial Class Inspectie
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtBronOmschrijving As System.Windows.Forms.TextBox
    Friend WithEvents lblBronNaam As System.Windows.Forms.Label
    Friend WithEvents txtBronNaam As System.Windows.Forms.TextBox
    Friend WithEvents lblBronTreeviewIndex As System.Windows.Forms.Label
    Friend WithEvents txtOpdrachtgeverPlaats As System.Windows.Forms.TextBox
    Friend WithEvents txtOpdrachtgeverPostcode As System.Windows.Forms.TextBox
    Friend WithEvents lblOpdrachtgeverPostcodePlaats As System.Windows.Forms.Label
    Friend WithEvents btnBronToevoegen As System.Windows.Forms.Button
    Friend WithEvents mnRuimte As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnRuimteAddBron As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnRuimteAddBronViaChecklist As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnObject As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnObjectVerwijder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnObjectKopieren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpslaanEnDoorgaanToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents optBronInspecteerbaarNee As Windows.Forms.RadioButton
    Friend WithEvents optBronInspecteerbaarDeels As Windows.Forms.RadioButton
    Friend WithEvents optBronInspecteerbaarJa As Windows.Forms.RadioButton
    Friend WithEvents lblBronInspecteerbaar As Windows.Forms.Label
    Friend WithEvents cmbBronAspekt As Windows.Forms.ComboBox
    Friend WithEvents lblBronAspekt As Windows.Forms.Label
    Friend WithEvents cmbBronHoofdgroep As Windows.Forms.ComboBox
    Friend WithEvents lblBronHoofdgroep As Windows.Forms.Label
    Friend WithEvents lblBronHoeveelheidMateriaal As Windows.Forms.Label
    Friend WithEvents pnlBronInspecteerbaar As Windows.Forms.Panel
    Friend WithEvents cmbBronTypeVelsavia As Windows.Forms.ComboBox
    Friend WithEvents lblBronTypeVelsavia As Windows.Forms.Label
    Friend WithEvents pnlBronMeerVelsaviaVemoed As Windows.Forms.Panel
    Friend WithEvents optBronMeerVelsaviaVemoedNee As Windows.Forms.RadioButton
    Friend WithEvents optBronMeerVelsaviaVemoedJa As Windows.Forms.RadioButton
    Friend WithEvents lblBronMeerVelsaviaVemoed As Windows.Forms.Label
    Friend WithEvents cmbBronInspecteerbaarReden As Windows.Forms.ComboBox
    Friend WithEvents txtBronSaneringsurgentieToelichting As Windows.Forms.TextBox
    Friend WithEvents lblBronSaneringsurgentieToelichting As Windows.Forms.Label
    Friend WithEvents cmbBronSaneringsurgentie As Windows.Forms.ComboBox
    Friend WithEvents lblBronSaneringsurgentie As Windows.Forms.Label
    Friend WithEvents lblBronRisicoKlasse As Windows.Forms.Label
    Friend WithEvents pnlBronHechtgebondenheid As Windows.Forms.Panel
    Friend WithEvents optBronHechtgebondenHechtgebonden As Windows.Forms.RadioButton
End Class

Partial Class Inspectie
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtLocatieToegangsvoorwaarden As System.Windows.Forms.TextBox
    Friend WithEvents lblLocatieToegangsvoorwaarden As System.Windows.Forms.Label
    Friend WithEvents txtLocatieOverig As System.Windows.Forms.TextBox
    Friend WithEvents lblLocatieOverig As System.Windows.Forms.Label
    Friend WithEvents txtLocatieObject As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tstrpCmbFase As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents chkBronMeerVelsaviaVemoedAdviesTypeB As System.Windows.Forms.CheckBox
    Friend WithEvents chkBronInspecteerbaarAdviesTypeA As System.Windows.Forms.CheckBox
    Friend WithEvents cmbBronMeerVelsaviaVemoedRedenNee As System.Windows.Forms.ComboBox
    Friend WithEvents tstrpSaveAndClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents tabBronnenSub As System.Windows.Forms.TabControl
    Friend WithEvents tabpageBronAlgemeen As System.Windows.Forms.TabPage
    Friend WithEvents tabpageBronInspecteerbaarheid As System.Windows.Forms.TabPage
    Friend WithEvents tabpageBronMonsters As System.Windows.Forms.TabPage
    Friend WithEvents tabpageBronKenmerken As System.Windows.Forms.TabPage
    Friend WithEvents btnRuimteMaakFoto As System.Windows.Forms.Button
    Friend WithEvents btnBronMaakFoto As System.Windows.Forms.Button
    Friend WithEvents btnProjectMaakFoto As System.Windows.Forms.Button
    Friend WithEvents chkType0Advies As System.Windows.Forms.CheckBox
    Friend WithEvents tabDeskresearch As TabControl
    Friend WithEvents tabpageDeskresearchChecklist As TabPage
    Friend WithEvents tabpageDeskresearchResultaten As TabPage
    Friend WithEvents chkInterviewOverige As System.Windows.Forms.CheckBox
    Friend WithEvents chkInterviewTechnischeDienst As System.Windows.Forms.CheckBox
    Friend WithEvents chkInterviewAannemers As System.Windows.Forms.CheckBox
    Friend WithEvents chkInterviewGebruiker As System.Windows.Forms.CheckBox
    Friend WithEvents chkInterviewBewoners As System.Windows.Forms.CheckBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents chkAangeleverdeDocumentFotos As System.Windows.Forms.CheckBox
    Friend WithEvents chkAangeleverdeDocumentRapportages As System.Windows.Forms.CheckBox
    Friend WithEvents chkAangeleverdeDocumentPlattegrond As System.Windows.Forms.CheckBox
    Friend WithEvents chkAangeleverdeDocumentKadKaart As System.Windows.Forms.CheckBox
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents chkEerderUitgevoerd As System.Windows.Forms.CheckBox
    Friend WithEvents txtMogelijkAanwezigeToepassingen As System.Windows.Forms.TextBox
    Friend WithEvents lblMogelijkAanwezigeToepassingen As System.Windows.Forms.Label
    Friend WithEvents txtControleOverige As System.Windows.Forms.TextBox
    Friend WithEvents chkControleOverige As System.Windows.Forms.CheckBox
    Friend WithEvents chkControleStukken As CheckBox
    Friend WithEvents btnMeldingsfomulier As Button
    Friend WithEvents btnHelp1 As Button
End Class

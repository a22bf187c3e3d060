Partial Class Inspectie
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnAnalyseopdrachtDelete As Button
    Friend WithEvents mnLAVSMain As ToolStripMenuItem
    Friend WithEvents mnLAVSAccepteren As ToolStripMenuItem
    Friend WithEvents mnLAVSMelding As ToolStripMenuItem
    Friend WithEvents pnlInfoLocatieMeerMaligGebruikt As Panel
    Friend WithEvents lblComplexcode As Label
    Friend WithEvents txtComplexcode As TextBox
    Friend WithEvents lblEigenaarEmail As Label
    Friend WithEvents lblOpdrachtgeverEmail As Label
    Friend WithEvents mnValideerInvoerConformShowHide As ToolStripMenuItem
    Friend WithEvents btnBronMonstersAdd As Button
    Friend WithEvents mnMonstercoderingAutonummeringStartnummer As ToolStripMenuItem
    Friend WithEvents lblBronDateTimeStamp As Label
    Friend WithEvents mnBronnummerAutonummeringStartnummer As ToolStripMenuItem
    Friend WithEvents btnBeantwoordAlleVragenMetDefaultAntwoord As Button
    Friend WithEvents mnToonBlootstellingVoorProject As ToolStripMenuItem
    Friend WithEvents lblGemeentenaam As Label
    Friend WithEvents txtGemeente As TextBox
    Friend WithEvents btnStandaardTekstenLocatieomschrijving As Button
    Friend WithEvents btnStandaardTekstenToekomstiggebruik As Button
    Friend WithEvents btnStandaardTekstenBouwgeschiedenis As Button
    Friend WithEvents btnStandaardteksten0Reden As Button
    Friend WithEvents btnStandaardtekstenMotiveringOnvolledig As Button
    Friend WithEvents btnStandaardtekstenAfwijkingenenBijzonderheden As Button
    Friend WithEvents btnStandaardTekstenBeperkingen As Button
    Friend WithEvents mnPrintWerkmapToPrinter As ToolStripMenuItem
    Friend WithEvents btnStandaardTekstenOmschrijvingOpdracht As Button
    Friend WithEvents txtBronUitvoering As DateTimePicker
    Friend WithEvents txtBronBouwjaar As ComboBox
    Friend WithEvents txtBronHoeveelheidMateriaal As ComboBox
    Friend WithEvents txtRuimteAfmetingen As ComboBox
    Friend WithEvents txtRuimteDatumUitvoering As DateTimePicker
    Friend WithEvents btnStandaardtekstenBronSaneringsurgentieToelichting As Button
    Friend WithEvents btnStandaardtekstenBronOpmerking As Button
    Friend WithEvents optTestFontsize As RadioButton
    Friend WithEvents pnlRisicoklasseBinnenBuitensanering As Panel
    Friend WithEvents optRisicoBuitensanering As RadioButton
    Friend WithEvents optRisicoBinnensanering As RadioButton
    Friend WithEvents cmbInspecteur As TextBox
    Friend WithEvents tabpageLAVSKoppeling As TabPage
    Friend WithEvents lblLAVSZaaknummer2 As Label
End Class
